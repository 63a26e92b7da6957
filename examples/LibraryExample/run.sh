#!/bin/bash
# Start command of the library example: builds it and the SAM stand-in, starts the stand-in (unless
# one already listens on port 8733), maps appserver.example to this machine and runs
# LibraryExample.exe under Mono. The stand-in and the mapping end when the example ends.
set -e
cd "$(dirname "$0")/../.."
ROOT="$PWD"

dotnet build -v q -nologo examples/LibraryExample/LibraryExample.csproj
dotnet build -v q -nologo stubs/SAMServer/SAMServer.csproj

export MONO_IOMAP=all
PIDS=()
MAPPED=0
cleanup() {
  for p in "${PIDS[@]}"; do kill "$p" 2>/dev/null || true; done
  if [ $MAPPED = 1 ]; then
    grep -v ' appserver.example # LibraryExample run.sh$' /etc/hosts > /tmp/hosts.$$ || true
    cat /tmp/hosts.$$ > /etc/hosts; rm -f /tmp/hosts.$$
  fi
}
trap cleanup EXIT

# the SAM URL and the order system's URL name appserver.example: point it at this machine unless it is mapped
if ! getent hosts appserver.example > /dev/null; then
  echo "127.0.0.1 appserver.example # LibraryExample run.sh" >> /etc/hosts
  MAPPED=1
fi
if ! (echo > /dev/tcp/127.0.0.1/8733) 2> /dev/null; then
  mono stubs/SAMServer/bin/Debug/net48/SAMServer.exe &
  PIDS+=($!)
  sleep 2
fi

cd examples/LibraryExample/bin/Debug/net48
mono LibraryExample.exe "$@"
