#!/bin/sh
# Starts the database if it isn't running, builds the program, and runs it with Mono
# on the current DISPLAY.
set -e
cd "$(dirname "$0")"
./db/start.sh
dotnet build src/H7832RS.vbproj -nologo -v q -clp:ErrorsOnly
cd src/bin/Debug/net48
MONO_IOMAP=all exec mono H7832RS.exe
