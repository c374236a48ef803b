#!/bin/bash
# Starts the program here with its stand-ins: builds it, starts the AWEKAS stand-in and the
# receiver-stick stand-in (sending the records file given, else stubs/records.txt), then the
# program through the launcher, under Xvfb on :99 when no display is set.
set -e
cd "$(dirname "$0")"
RECORDS=$(realpath "${1:-stubs/records.txt}")
PORT=${STICK_PORT:-/dev/ttyUSB0}
AW=${AWEKAS_PORT:-8089}
dotnet build src -nologo -v q
dotnet build stubs/StandIns -nologo -v q
S=$PWD/stubs/StandIns/bin/Debug/net48
mkdir -p run
sed "s#https://data.awekas.at#http://127.0.0.1:$AW#" src/bin/Debug/net48/Stickbridge2.exe.config > run/Stickbridge2.exe.config
trap 'kill $(jobs -p) 2>/dev/null; pkill -f "socat pty,raw,echo=0,link=$PORT "' EXIT
mono $S/StandIns.exe awekas $AW "${AWEKAS_USER:-demo}" "${AWEKAS_PASSWORD:-demo}" "${AWEKAS_FASTLINK:-demokey}" run/uploads.txt &
mono $S/StandIns.exe stick "$PORT" "$RECORDS" run/stick.log &
if [ -z "$DISPLAY" ]; then
    Xvfb :99 -screen 0 1024x768x24 -nolisten tcp &
    export DISPLAY=:99
    echo "Display :99 (screenshot: DISPLAY=:99 import -window root shot.png)"
fi
FONTCONFIG_FILE=$PWD/stubs/fonts.conf LANG=de_DE.UTF-8 MONO_IOMAP=all LD_PRELOAD=$S/ptyshim.so mono $S/StandIns.exe launch src/bin/Debug/net48/Stickbridge2.exe run/Stickbridge2.exe.config
