#!/bin/bash
# Makes this machine ready to build and run RaldeRix with its stand-ins: installs what is missing
# (Mono with Windows Forms and Data, socat, Xvfb, CUPS with a PDF printer, gcc), builds the pty
# preload library and starts the print queue the print previews need.
set -e
cd "$(dirname "$0")/.."
need=""
for p in mono-runtime libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil libmono-system-xml-linq4.0-cil mono-devel socat xvfb xauth cups printer-driver-cups-pdf gcc; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
gcc -shared -fPIC -o stubs/preload/ttyfix.so stubs/preload/ttyfix.c -ldl
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  /usr/sbin/cupsd
  for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
fi
if ! lpstat -d 2>/dev/null | grep -q PDF; then
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
  lpadmin -d PDF
fi
