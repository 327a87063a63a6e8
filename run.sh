#!/usr/bin/env bash
# bash run.sh test: installs Mono, Xvfb and a window manager where missing, builds the stand-ins, runs the tests.
# bash run.sh start [--minimized]: builds the program and starts it on the current display.
set -e
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v openbox >/dev/null; then
    export DEBIAN_FRONTEND=noninteractive
    apt-get update && apt-get install -y mono-complete xvfb && apt-get install -y --no-install-recommends openbox
fi
gcc -shared -fPIC -o stubs/libwtsapi32.so stubs/wtsapi32.c
export LD_LIBRARY_PATH=$PWD/stubs PATH=$PWD/stubs:$PATH
if [ -z "$RDS_SESSIONS" ]; then RDS_SESSIONS=/tmp/rds-sessions.txt; cp stubs/sessions.txt $RDS_SESSIONS; fi
export RDS_SESSIONS
case $1 in
test) xvfb-run -a sh -c 'openbox >/dev/null 2>&1 & dotnet test tests' ;;
start) dotnet build src -o build && dotnet build stubs/ScheduleService -o build && cd build && exec mono App.exe "${@:2}" ;;
*) echo "usage: bash run.sh test|start [--minimized]" >&2; exit 2 ;;
esac
