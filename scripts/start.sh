#!/bin/bash
# Builds the program and the radio stand-in, makes the serial link (scripts/link.sh), starts the
# stand-in on the radio's end and then the program, on Xvfb when there is no display.
# In the program choose /dev/ttyUSB90. Arguments go to the stand-in, e.g. --locked.
set -u
ROOT=$(cd "$(dirname "$0")/.." && pwd)
cd "$ROOT" || exit 1
dotnet build src/DPM60win.vbproj -nologo -v q || exit 1
dotnet build stubs/RadioStandIn/RadioStandIn.vbproj -nologo -v q || exit 1
export LANG=ja_JP.UTF-8
. scripts/link.sh
mono stubs/RadioStandIn/bin/Debug/net48/RadioStandIn.exe --port "$RADIO_PORT" "$@" &
radio=$!
trap 'kill $radio 2>/dev/null' EXIT
if [ -n "${DISPLAY:-}" ]; then
    mono src/bin/Debug/net48/DPM60win.exe
else
    xvfb-run -a -s "-screen 0 1600x1000x24" mono src/bin/Debug/net48/DPM60win.exe
fi
