#!/usr/bin/env bash
# Starts the program under Mono with the stand-ins it needs from stubs/: the SQL Server stand-in
# (127.0.0.1:14330, data in $POS_SQL_DATA or ~/.pos-sqldata), the update service (14333) and the
# twitter service (14331). Without a $DISPLAY it starts Xvfb on :99. Arguments go to POS.exe.
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)
dotnet build POS.sln -v q -nologo >/dev/null

pids=()
cleanup() { for p in "${pids[@]}"; do kill "$p" 2>/dev/null || true; done; }
trap cleanup EXIT
listening() { (echo > "/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
start() { # port, command...
  local port=$1; shift
  if ! listening "$port"; then
    "$@" >/dev/null 2>&1 &
    pids+=($!)
    for _ in $(seq 1 50); do listening "$port" && break; sleep 0.2; done
  fi
}

data="${POS_SQL_DATA:-$HOME/.pos-sqldata}"
mkdir -p "$data"
start 14330 dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --port 14330 --data "$data"
start 14333 dotnet stubs/UpdateService/bin/Debug/net10.0/UpdateService.dll --port 14333 --latest 1.0.0.0
start 14331 dotnet stubs/TwitterService/bin/Debug/net10.0/TwitterService.dll --port 14331

if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  pids+=($!)
  export DISPLAY=:99
  sleep 1
fi

cd "$root/004_POS/src/bin/Debug/net48"
# Without a window manager the main window can't be resized or maximized, so a first start gets a
# window size in the program's own settings file (the connection is still asked for).
if [ ! -f Options.xml ]; then
  printf '%s\n' '<?xml version="1.0"?>' \
    '<SavedOptions xmlns:xsd="http://www.w3.org/2001/XMLSchema" xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance">' \
    '  <WindowState>Normal</WindowState><WindowSize><Width>1200</Width><Height>900</Height></WindowSize>' \
    '</SavedOptions>' > Options.xml
fi
MONO_IOMAP=all mono POS.exe "$@"
