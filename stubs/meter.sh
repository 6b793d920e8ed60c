#!/usr/bin/env bash
# Starts the meter stand-in behind a pty linked at a serial device name (root: Mono lists /dev/ttyS*).
# Usage: stubs/meter.sh [link=/dev/ttyS9] [readings=10] [capacity=100]
here="$(cd "$(dirname "$0")" && pwd)"
exe="$here/MeterStandIn/bin/Debug/net48/MeterStandIn.exe"
[ -f "$exe" ] || dotnet build "$here/MeterStandIn" -nologo -v q >&2
exec socat PTY,raw,echo=0,link="${1:-/dev/ttyS9}" EXEC:"mono $exe ${2:-10} ${3:-100}"
