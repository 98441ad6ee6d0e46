#!/usr/bin/env bash
# Starts the program with the module stand-in on a serial line: builds everything, makes a
# pseudo-terminal pair with socat (the program's side is /dev/ttyUSB0, where Mono looks for serial
# ports), starts stubs/ModuleStandIn on the other side with this script's options
# (--kind fsk|zigbee, --version N) and then the program under Mono.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build ZigbeeApplication.slnx -nologo -v q
device=/tmp/module-stand-in
socat pty,raw,echo=0,link=/dev/ttyUSB0 pty,raw,echo=0,link=$device &
socat_pid=$!
trap 'kill $socat_pid ${standin_pid:-} 2>/dev/null || true' EXIT
while [ ! -e $device ] || [ ! -e /dev/ttyUSB0 ]; do sleep 0.1; done
mono stubs/bin/Debug/net48/ModuleStandIn.exe --port $device "$@" &
standin_pid=$!
LD_PRELOAD="$PWD/stubs/bin/libptyshim.so" MONO_IOMAP=all mono ZigbeeApplication/src/bin/Debug/net48/ZigbeeApplication.exe
