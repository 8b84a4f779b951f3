#!/usr/bin/env bash
# Builds every part (the tests reference them all) and runs the tests under Mono, forms on an Xvfb
# display when none is set.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$root/Tests/ZALNOLIA.Tests.vbproj" -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48"
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1280x1024x24 & xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:97
  sleep 1
fi
# The runner sits beside the program's data files, so Application.StartupPath is where the program has them.
cd "$root/Tests/bin/Debug/net48"
cp "$runner"/xunit.* .
# The serial-line tests link a socat pseudo-terminal as the port; ptyioctl.so lets Mono open it.
gcc -shared -fPIC -o ptyioctl.so "$root/stubs/ptyioctl.c" -ldl
status=0
MONO_IOMAP=all LD_PRELOAD="$PWD/ptyioctl.so" mono xunit.console.exe ZALNOLIA.Tests.dll -parallel none -noshadow | tee test.log || status=$?
awk '/Total:/ {gsub(",", ""); for (i = 1; i <= NF; i++) {if ($i == "Total:") t = $(i+1); if ($i == "Failed:") f = $(i+1)}} END {print "tests: " t - f " passed, " f " failed"}' test.log
exit $status
