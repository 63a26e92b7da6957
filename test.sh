#!/bin/bash
# Builds the solution and runs all tests under Xvfb and Mono (the README's test command).
set -e
cd "$(dirname "$0")"
if [ -f stubs/Device/ptyshim.c ]; then
  gcc -shared -fPIC -o stubs/Device/ptyshim.so stubs/Device/ptyshim.c -ldl
  export LD_PRELOAD="$PWD/stubs/Device/ptyshim.so"
fi
export MONO_IOMAP=all
# The tests keep the program's options in a Mono registry of their own (~/.mono/registry under a fresh HOME).
export NUGET_PACKAGES="${NUGET_PACKAGES:-$HOME/.nuget/packages}" DOTNET_CLI_HOME="${DOTNET_CLI_HOME:-$HOME}"
export HOME="$(mktemp -d)"
# OperatorV3 is a single-instance program; its instance pipe lives in the temp folder
export TMPDIR="$(mktemp -d)"
# one test project after the other: both drive WinForms windows on the same X server, which must
# not reset when its last client leaves (a program connecting meanwhile would find no display)
xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" dotnet test OperatorV3.sln -m:1 "$@"
