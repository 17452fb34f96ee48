#!/usr/bin/env bash
# Starts the program with the stand-ins its jobs use (stubs/): SQL Server (127.0.0.1:1433), the
# e-invoice gateway and GSTIN search (8081), the mining portal (8082), the camera (rtsp 8554) and
# the scale on /dev/ttyS10 (its weight in kg is read from $SCALE_WEIGHT_FILE, /tmp/scale-weight.txt
# unless set: e.g. echo 25040 > /tmp/scale-weight.txt). A stand-in that
# already listens is used as it is.
#   bash start.sh [data file]   the program (login admin / admin123); a new data file gets db/schema.sql
#   bash start.sh test          builds and runs all tests, on a fresh database
set -euo pipefail
cd "$(dirname "$0")"
export DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1 SCALE_WEIGHT_FILE=${SCALE_WEIGHT_FILE:-/tmp/scale-weight.txt}
work=$(mktemp -d)
pids=""
trap 'for p in $pids; do pkill -P $p 2>/dev/null || true; kill $p 2>/dev/null || true; done' EXIT

# start NAME PORT ARGS...: builds and starts stubs/NAME in the background, waits for its port.
start() {
    local name=$1 port=$2; shift 2
    if (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then return 0; fi
    dotnet build "stubs/$name/$name.vbproj" -c Release -v q -nologo
    dotnet "stubs/$name/bin/Release/net10.0/$name.dll" "$@" > "$work/$name.log" 2>&1 &
    local pid=$!
    pids="$pids $pid"
    for i in $(seq 1 120); do
        if (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then return 0; fi
        kill -0 $pid 2>/dev/null || break
        sleep 1
    done
    echo "$name did not listen on $port"; cat "$work/$name.log"; exit 1
}

data=${1:-einvoicing.db}
[ "$data" = test ] && data="$work/einvoicing.db"
start SqlServer 1433 "$data" db/schema.sql 1433
start EInvoiceGateway 8081 8081
start WeighbridgePortal 8082 8082 "$work"
start CpPlusCamera 8554 8554 admin admin123

# The scale: a pty linked as /dev/ttyS10; the program's process needs the modem-line shim.
gcc -shared -fPIC -o "$work/libfakemodem.so" stubs/Scale/fakemodem.c -ldl
if [ ! -e /dev/ttyS10 ]; then
    dotnet build stubs/Scale/Scale.vbproj -c Release -v q -nologo
    dotnet stubs/Scale/bin/Release/net10.0/Scale.dll /dev/ttyS10 "$SCALE_WEIGHT_FILE" > "$work/Scale.log" 2>&1 &
    pids="$pids $!"
    for i in $(seq 1 60); do [ -e /dev/ttyS10 ] && break; sleep 1; done
fi

if [ "${1:-}" = test ]; then
    LD_PRELOAD="$work/libfakemodem.so" xvfb-run -a dotnet test tests/EInvoicing.Tests.vbproj -c Release
else
    dotnet build src/EInvoicing.vbproj -c Release -v q -nologo
    run="mono src/bin/Release/net48/EInvoicing.exe"
    [ -n "${DISPLAY:-}" ] || run="xvfb-run -a -s '-screen 0 1280x1024x24' $run"
    LD_PRELOAD="$work/libfakemodem.so" eval "$run"
fi
