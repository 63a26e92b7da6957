#!/bin/bash
# Starts the library example under Mono (build the solution first; the SAM stand-in must be running).
set -e
cd "$(dirname "$0")"
grep -qE '^[^#]*[[:space:]]appserver\.example([[:space:]]|$)' /etc/hosts || echo "127.0.0.1 appserver.example" >> /etc/hosts
cd bin/Debug/net48
MONO_IOMAP=all exec mono LibraryExample.exe "$@"
