#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono (Xvfb when there is no screen).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/TM184.Tests -nologo -v q
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:97
  sleep 1
fi
export MONO_IOMAP=all
mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
  tests/TM184.Tests/bin/Debug/net48/TM184.Tests.dll -parallel none -noshadow "$@"
