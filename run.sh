#!/bin/bash
# bash run.sh test: builds everything and runs the tests under Xvfb.
# bash run.sh start: builds everything and starts the program.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build tests/CPUinfo.Tests.vbproj -nologo -v q

case "${1:-}" in
test)
    log=$(mktemp)
    status=0
    xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
        tests/bin/Debug/net48/CPUinfo.Tests.dll | tee "$log" || status=$?
    awk '/Total:/ { gsub(",", ""); print "tests: " $3 - $5 - $7 - $9 " passed, " $5 + $7 " failed" }' "$log"
    exit $status
    ;;
start)
    mono src/bin/Debug/net48/CPUinfo.exe
    ;;
*)
    echo "usage: bash run.sh test|start" >&2
    exit 2
    ;;
esac
