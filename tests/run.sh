#!/bin/sh
# Starts the database, builds the program and the tests, and runs every test under a virtual X.
set -e
cd "$(dirname "$0")/.."
./db/start.sh
dotnet build tests/H7832RS.Tests.vbproj -nologo -v q -clp:ErrorsOnly
cd tests/bin/Debug/net48
set +e
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe H7832RS.Tests.dll > run.log 2>&1
rc=$?
cat run.log
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' run.log |
  while read t e f s; do echo "$((t - e - f - s)) passed, $((e + f)) failed, $s skipped"; done
exit $rc
