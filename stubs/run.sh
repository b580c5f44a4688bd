#!/usr/bin/env bash
# Starts the program wired to the display's stand-in (see README): builds what it needs, makes the
# pseudo-terminal pair that stands for the cable (the program's end is /dev/ttyUSB9, in its port
# list), starts stubs/Display on the device's end, and runs the program with stubs/ptyfix.so
# preloaded. The stand-ins end when the program exits.
set -e
cd "$(dirname "$0")/.."
dotnet build src -v q --nologo
dotnet build stubs/Display -v q --nologo
gcc -shared -fPIC -o stubs/ptyfix.so stubs/ptyfix.c -ldl
rm -f /dev/ttyUSB9 /tmp/altaren-display
socat pty,raw,echo=0,link=/dev/ttyUSB9 pty,raw,echo=0,link=/tmp/altaren-display &
cable=$!
trap 'kill $cable $display 2>/dev/null' EXIT
while [ ! -e /tmp/altaren-display ]; do sleep 0.1; done
export LD_PRELOAD=$PWD/stubs/ptyfix.so
mono stubs/Display/bin/Debug/net48/Display.exe /tmp/altaren-display &
display=$!
mono src/bin/Debug/net48/ALTAREN.exe
