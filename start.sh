#!/usr/bin/env bash
# Starts ArduinoSetup (any arguments, such as a .ardu file, are handed on) beside the stand-in
# telescope controller from stubs/: socat joins the controller to a pseudo-terminal linked at
# $ARDU_PORT (default /dev/ttyUSB9), which Mono lists as a serial port, and the program runs with
# the modem-signal shim preloaded. The controller and the port end when the program does.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src" -nologo -v q
dotnet build "$here/stubs/Controller" -nologo -v q
stub=$here/stubs/Controller/bin/Debug/net48
port=${ARDU_PORT:-/dev/ttyUSB9}
socat pty,raw,echo=0,link="$port" EXEC:"mono $stub/Controller.exe" &
socat_pid=$!
trap 'kill $socat_pid 2>/dev/null' EXIT
while [ ! -e "$port" ]; do sleep 0.1; done
echo "Stand-in controller at $port: pick it in the Port list, then Connect."
LD_PRELOAD=$stub/libmodemlines.so mono "$here/src/bin/Debug/net48/ArduinoSetup.exe" "$@"
