#!/bin/bash
# Builds the solution and runs all tests under Xvfb and Mono (the README's test command).
set -e
cd "$(dirname "$0")"
if [ -f stubs/Device/ptyshim.c ]; then
  gcc -shared -fPIC -o stubs/Device/ptyshim.so stubs/Device/ptyshim.c -ldl
  export LD_PRELOAD="$PWD/stubs/Device/ptyshim.so"
fi
export MONO_IOMAP=all
xvfb-run -a dotnet test OperatorV3.sln "$@"
