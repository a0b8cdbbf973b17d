#!/bin/bash
# bash run.sh test: builds everything and runs the tests under Xvfb against the stand-in VirtualCenter.
# bash run.sh start: builds the program and the stand-in, starts the stand-in VirtualCenter and the program.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build stubs/vcenter/vcenter.vbproj -nologo -v q

# The stand-in VirtualCenter (stubs/vcenter) serves https://localhost:PORT with a certificate made here
# and trusted only through a Mono trust store in a temporary folder, which the program and the tests
# see as XDG_CONFIG_HOME. Every stand-in started is stopped when this script ends.
export XDG_CONFIG_HOME
XDG_CONFIG_HOME=$(mktemp -d)
pids=""
trap 'kill $pids 2>/dev/null; wait; rm -rf "$XDG_CONFIG_HOME"' EXIT
listener=$XDG_CONFIG_HOME/.mono/httplistener
mkdir -p "$listener"
openssl req -x509 -newkey rsa:2048 -nodes -days 2 -subj /CN=localhost -addext subjectAltName=DNS:localhost \
    -keyout "$XDG_CONFIG_HOME/key.pem" -out "$XDG_CONFIG_HOME/cert.pem" 2>/dev/null
cert-sync --user "$XDG_CONFIG_HOME/cert.pem" >/dev/null

# Starts the stand-in on port $1 with the inventory $2 and waits until it answers.
vcenter() {
    openssl x509 -in "$XDG_CONFIG_HOME/cert.pem" -outform DER -out "$listener/$1.cer"
    openssl rsa -in "$XDG_CONFIG_HOME/key.pem" -outform PVK -pvk-none -out "$listener/$1.pvk" 2>/dev/null
    mono stubs/vcenter/bin/Debug/net48/vcenter.exe "$1" "$2" &
    pids="$pids $!"
    for _ in $(seq 100); do
        if (exec 3<>"/dev/tcp/localhost/$1") 2>/dev/null; then return; fi
        sleep 0.1
    done
    echo "the stand-in VirtualCenter did not answer on port $1" >&2
    exit 1
}

case "${1:-}" in
test)
    dotnet build tests/CPUinfo.Tests.vbproj -nologo -v q
    export VCENTER_PORT=8443
    export VCENTER_BROKEN_PORT=8444
    vcenter $VCENTER_PORT tests/inventory.xml
    vcenter $VCENTER_BROKEN_PORT tests/broken.xml
    log=$XDG_CONFIG_HOME/tests.log
    status=0
    xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
        tests/bin/Debug/net48/CPUinfo.Tests.dll | tee "$log" || status=$?
    awk '/Total:/ { gsub(",", ""); print "tests: " $3 - $5 - $7 - $9 " passed, " $5 + $7 " failed" }' "$log"
    exit $status
    ;;
start)
    dotnet build src/CPUinfo.vbproj -nologo -v q
    vcenter 8443 stubs/vcenter/inventory.xml
    mono src/bin/Debug/net48/CPUinfo.exe
    ;;
*)
    echo "usage: bash run.sh test|start" >&2
    exit 2
    ;;
esac
