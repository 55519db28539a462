#!/bin/bash
# Start RaldeRix against the sniffer stand-in (no real radio coordinator attached).
# Installs what is missing (stubs/setup.sh: Debian packages, the pty preload library, a cups-pdf
# default print queue), builds the program and the stand-in, starts Xvfb when DISPLAY is unset, links a pty pair
# (program side /dev/ttyS80, stand-in side /tmp/raldeix-sniffer), starts the stand-in and runs the
# program in the foreground. SNIFFER_SILENT=1 makes the stand-in answer nothing.
set -e
cd "$(dirname "$0")/.."
ROOT=$PWD
PORT=${RALDERIX_PORT:-/dev/ttyS80}
PEER=${RALDERIX_PEER:-/tmp/raldeix-sniffer}
bash stubs/setup.sh
dotnet build src/RaldeRix.vbproj
dotnet build stubs/Sniffer/Sniffer.vbproj
PRELOAD=$ROOT/stubs/preload/ttyfix.so

PIDS=""
cleanup() { for p in $PIDS; do kill "$p" 2>/dev/null || true; done; }
trap cleanup EXIT INT TERM

if [ -z "$DISPLAY" ]; then
    N=90
    while [ -e /tmp/.X11-unix/X$N ] || [ -e /tmp/.X$N-lock ]; do N=$((N+1)); done
    Xvfb :$N -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 &
    PIDS="$PIDS $!"
    export DISPLAY=:$N
    for i in $(seq 50); do [ -e /tmp/.X11-unix/X$N ] && break; sleep 0.1; done
fi

rm -f "$PEER"
socat pty,raw,echo=0,link="$PORT" pty,raw,echo=0,link="$PEER" &
PIDS="$PIDS $!"
for i in $(seq 50); do [ -e "$PORT" ] && [ -e "$PEER" ] && break; sleep 0.1; done
[ -e "$PORT" ] && [ -e "$PEER" ] || { echo "pty pair did not come up" >&2; exit 1; }

mono stubs/Sniffer/bin/Debug/net48/Sniffer.exe "$PEER" &
PIDS="$PIDS $!"

MONO_IOMAP=all LD_PRELOAD=$PRELOAD mono src/bin/Debug/net48/RaldeRix.exe "$@"
