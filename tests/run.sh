#!/bin/bash
# Builds the program, the stand-in and the tests, then runs the tests under Mono and Xvfb with
# the pty preload library. Extra arguments go to xunit.console (e.g. -class RaldeRix.Tests.StartTests).
set -e
cd "$(dirname "$0")/.."
bash stubs/setup.sh
dotnet build tests/RaldeRix.Tests/RaldeRix.Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
out=$(mktemp)
set +e
xvfb-run -a -s "-screen 0 1280x1024x24" env MONO_IOMAP=all LD_PRELOAD="$PWD/stubs/preload/ttyfix.so" \
  mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/RaldeRix.Tests/bin/Debug/net48/RaldeRix.Tests.dll -parallel none -noshadow "$@" | tee "$out"
rc=${PIPESTATUS[0]}
set -e
total=$(grep -oE 'Total: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+')
failed=$(grep -oE 'Failed: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+')
errors=$(grep -oE 'Errors: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+')
echo "$(( ${total:-0} - ${failed:-0} )) passed, $(( ${failed:-0} + ${errors:-0} )) failed"
rm -f "$out"
exit $rc
