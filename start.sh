#!/usr/bin/env bash
# Starts HGM501 against the module stand-in (stubs/) over a pseudo-terminal pair whose program
# end is $PORT (default /dev/ttyUSB0). Arguments are extra register=value starting values.
# Where $PORT is there already (a copy is running), only the program starts.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-/dev/ttyUSB0}
MODULE_END=/tmp/hgm501-module
dotnet build src -nologo -v q
dotnet build stubs/ModuleStandIn -nologo -v q
mkdir -p stubs/bin
gcc -shared -fPIC -o stubs/bin/ptyioctl.so stubs/ptyioctl.c -ldl
# The runtime under the program's name, so that SysInit's single-copy check counts the copies.
cp -u "$(readlink -f "$(command -v mono)")" stubs/bin/HGM501
if [ ! -e "$PORT" ]; then
  socat pty,raw,echo=0,link="$PORT" pty,raw,echo=0,link=$MODULE_END &
  trap 'kill $(jobs -p) 2>/dev/null' EXIT
  while [ ! -e "$PORT" ] || [ ! -e $MODULE_END ]; do sleep 0.1; done
  mono stubs/ModuleStandIn/bin/Debug/net48/ModuleStandIn.exe $MODULE_END \
    0=230 1=1500 2=5000 3=1250 4=1234 5=85 6=70 7=120 8=101 9=300 10=250 11=1 15=1 \
    0x1000=230 0x1001=20 0x1002=50 0x1003=64 0x1004=100 0x1006=2 0x1007=2 0x1008=3 \
    0x1009=1000 0x100A=1001 0x100B=1002 0x100C=1003 0x100D=1004 0x100E=1005 0x100F=65533 \
    0x1010=7 0x1011=0 0x1012=15 0x1013=20 0x1014=95 0x1015=1 0x1017=123 0x1018=45 coils=1 "$@" &
fi
if command -v xchm >/dev/null; then export MONO_HELP_VIEWER=xchm; fi
export LD_PRELOAD=$PWD/stubs/bin/ptyioctl.so
if [ -n "$DISPLAY" ]; then
  stubs/bin/HGM501 src/bin/Debug/net48/HGM501.exe
else
  xvfb-run -a stubs/bin/HGM501 src/bin/Debug/net48/HGM501.exe
fi
