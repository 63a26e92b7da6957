#!/bin/bash
# Start command of OperatorV3: builds the program and the stand-ins, starts the stand-ins in
# stubs/ (SAM application server, device), maps appserver.example to this machine and runs
# OperatorV3.exe under Mono. The stand-ins end when the program ends.
# "./start.sh --offline" starts without the SAM stand-in and without the mapping, so the ping of
# appserver.example fails and the program starts offline.
set -e
cd "$(dirname "$0")"
ROOT="$PWD"

dotnet build -v q -nologo OperatorV3/src/OperatorV3.vbproj
dotnet build -v q -nologo stubs/SAMServer/SAMServer.csproj
dotnet build -v q -nologo stubs/Device/DeviceStandIn.csproj

# pty shim: lets Mono's SerialPort open a pseudo-terminal (modem-control ioctls)
gcc -shared -fPIC -o stubs/Device/ptyshim.so stubs/Device/ptyshim.c -ldl
export LD_PRELOAD="$ROOT/stubs/Device/ptyshim.so"
# serial port of the device stand-in (the COMMUNICATIONPORT default in Options.xml)
PORT=/dev/ttyUSB7

OFFLINE=0
if [ "$1" = "--offline" ]; then OFFLINE=1; shift; fi

export MONO_IOMAP=all
PIDS=()
MAPPED=0
OWNPORT=0
cleanup() {
  for p in "${PIDS[@]}"; do kill "$p" 2>/dev/null || true; done
  if [ $OWNPORT = 1 ] && [ -L $PORT ]; then rm -f $PORT; fi
  if [ $MAPPED = 1 ]; then
    grep -v ' appserver.example # OperatorV3 start.sh$' /etc/hosts > /tmp/hosts.$$ || true
    cat /tmp/hosts.$$ > /etc/hosts; rm -f /tmp/hosts.$$
  fi
}
trap cleanup EXIT

if [ $OFFLINE = 0 ]; then
  # the program pings and calls appserver.example: point it at this machine unless it is mapped
  if ! getent hosts appserver.example > /dev/null; then
    echo "127.0.0.1 appserver.example # OperatorV3 start.sh" >> /etc/hosts
    MAPPED=1
  fi
  mono stubs/SAMServer/bin/Debug/net48/SAMServer.exe &
  PIDS+=($!)
fi
# a device already linked as $PORT (a running stand-in) is used as it is; a link left by one that ended
# is replaced by the stand-in started here
if [ ! -e $PORT ]; then
  (cd stubs/Device/bin/Debug/net48 && exec mono DeviceStandIn.exe --port $PORT) &
  PIDS+=($!)
  OWNPORT=1
fi
# the folder that dPlatform.OrderParameterPathMC names in the SAM stand-in's data (Generate parameter file)
mkdir -p /tmp/OperatorV3/OrderParameters/Service
sleep 2

cd OperatorV3/src/bin/Debug/net48
mono OperatorV3.exe "$@"
