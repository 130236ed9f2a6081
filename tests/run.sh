#!/usr/bin/env bash
# Builds the library, the example and the tests, then runs the tests on an X display of their own.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build example/Example.vbproj
dotnet build tests/Tests.vbproj

export DISPLAY=:97 MONO_IOMAP=all
Xvfb "$DISPLAY" -screen 0 1024x768x24 -nolisten tcp & xvfb=$!
wm=
trap 'kill $xvfb $wm 2>/dev/null || true' EXIT
for _ in $(seq 50); do [ -e /tmp/.X11-unix/X97 ] && break; sleep 0.2; done
openbox & wm=$!
sleep 1

cd tests/bin/Debug/net48
mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" Tests.dll -noshadow
