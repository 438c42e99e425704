#!/bin/bash
# Starts obmeno here as a user would: builds it, starts the location server stand-in (reached through
# http_proxy) and runs the program under Xvfb with openbox, or on $DISPLAY when one is set.
# State (registry under home/, the radio's cell file, uploads, logs) lives in $OBMENO_STATE.
set -e
cd "$(dirname "$0")"
state=${OBMENO_STATE:-/tmp/obmeno}
mkdir -p "$state/home" "$state/uploads"
dotnet build src/obmeno.vbproj -v:q -nologo >/dev/null
dotnet build stubs/server/LocationServer.vbproj -v:q -nologo >/dev/null
dotnet build stubs/gps/Gps.vbproj -v:q -nologo >/dev/null
dotnet build stubs/modem/Modem.vbproj -v:q -nologo >/dev/null
[ -f "$state/cell.txt" ] || echo 200-6699 > "$state/cell.txt"
export HOME="$state/home" MONO_IOMAP=all OBMENO_CELLFILE="$state/cell.txt" OBMENO_CONTACTS="$PWD/stubs/contacts.txt"
trap 'kill $(jobs -p) 2>/dev/null' EXIT
: ${OBMENO_PORT:=18090}
mono stubs/server/bin/Debug/net48/LocationServer.exe $OBMENO_PORT stubs/server/seed.txt "$state/uploads" > "$state/server.log" 2>&1 &
export http_proxy=http://127.0.0.1:$OBMENO_PORT
# The GPS receiver stand-in on a socat pty: the program opens $state/gps as COM7 (GPS COM port 7 in Hardware).
rm -f "$state/gps" "$state/gps-line"
socat pty,raw,echo=0,link="$state/gps" pty,raw,echo=0,link="$state/gps-line" &
while [ ! -e "$state/gps-line" ]; do sleep 0.1; done
mono stubs/gps/bin/Debug/net48/Gps.exe "$state/gps-line" > "$state/gps.log" 2>&1 &
export OBMENO_COM7="$state/gps"
# The GSM modem stand-in on a socat pty: the program opens $state/modem as COM6 (phone model 6, modem port 6 in Hardware).
rm -f "$state/modem" "$state/modem-line"
socat pty,raw,echo=0,link="$state/modem" pty,raw,echo=0,link="$state/modem-line" &
while [ ! -e "$state/modem-line" ]; do sleep 0.1; done
mono stubs/modem/bin/Debug/net48/Modem.exe "$state/modem-line" > "$state/modem.log" 2>&1 &
export OBMENO_COM6="$state/modem"
cd src/bin/Debug/net48
if [ -n "$DISPLAY" ]; then
    mono obmeno.exe
else
    xvfb-run -a -s "-screen 0 800x700x24" bash -c "openbox >/dev/null 2>&1 & sleep 1; mono obmeno.exe"
fi
