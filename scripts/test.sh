#!/bin/bash
# Builds the program, the radio stand-in and the tests, makes the serial link, and runs every test
# against the real Form1 on an Xvfb display under Mono. Ends with "N passed, N failed".
set -u
ROOT=$(cd "$(dirname "$0")/.." && pwd)
cd "$ROOT" || exit 1
dotnet build tests/DPM60win.Tests.vbproj -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
export LANG=ja_JP.UTF-8
. scripts/link.sh
rm -f "$LINK_DIR/results.xml"
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xvfb-run -a -s "-screen 0 1600x1000x24" mono "$runner" tests/bin/Debug/net48/DPM60win.Tests.dll \
    -noappdomain -parallel none -xml "$LINK_DIR/results.xml" "$@"
total=$(grep -o 'total="[0-9]*"' "$LINK_DIR/results.xml" 2>/dev/null | head -1 | grep -o '[0-9]*')
failed=$(grep -o 'failed="[0-9]*"' "$LINK_DIR/results.xml" 2>/dev/null | head -1 | grep -o '[0-9]*')
[ -n "$total" ] || { total=1; failed=1; }
echo "$((total - failed)) passed, $failed failed"
[ "$failed" = 0 ]
