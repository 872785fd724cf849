#!/bin/sh
# Starts the database, builds the program and the tests, and runs every test under a virtual X.
set -e
cd "$(dirname "$0")/.."
./db/start.sh
dotnet build tests/H7832RS.Tests.vbproj -nologo -v q -clp:ErrorsOnly
cd tests/bin/Debug/net48
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe H7832RS.Tests.dll
