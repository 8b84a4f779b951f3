#!/usr/bin/env bash
# Builds every part (the tests reference all but the C# gauge wrapper, built on its own) and runs the
# tests under Mono, forms on an Xvfb display when none is set.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$root/Tests/ZALNOLIA.Tests.vbproj" -nologo -v q
dotnet build "$root/AxixvoVan/AxixvoVan.csproj" -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48"
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1280x1024x24 -noreset & xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:97
  sleep 1
fi
# The runner sits beside the program's data files, so Application.StartupPath is where the program has them.
cd "$root/Tests/bin/Debug/net48"
cp "$runner"/xunit.* .
# The serial-line tests link a socat pseudo-terminal as the port; ptyioctl.so lets Mono open it.
gcc -shared -fPIC -o ptyioctl.so "$root/stubs/ptyioctl.c" -ldl
# Each test class runs in a process of its own, as each job starts from a fresh start of the program.
status=0
: > test.log
for class in $(grep -l "<Fact>" "$root"/Tests/*.vb | xargs sed -n 's/^Public Class \([A-Za-z]*\).*/\1/p'); do
  MONO_IOMAP=all LD_PRELOAD="$PWD/ptyioctl.so" mono xunit.console.exe ZALNOLIA.Tests.dll -parallel none -noshadow -class "ZALNOLIA.Tests.$class" 2>&1 | tee -a test.log || status=1
done
awk '/Total:/ {gsub(",", ""); for (i = 1; i <= NF; i++) {if ($i == "Total:") t += $(i+1); if ($i == "Failed:") f += $(i+1); if ($i == "Errors:") f += $(i+1)}} END {print "tests: " t - f " passed, " f " failed"}' test.log
exit $status
