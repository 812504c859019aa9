#!/bin/bash
# Builds the program, its tests and the SQL Server stand-in, starts the stand-in (port 14330, with
# tests/schema.sql) and a display when there is none, runs every test and prints "P passed, F failed".
cd "$(dirname "$0")"
dotnet build tests/BeldeNor.Tests.vbproj -nologo -v q || exit 1
dotnet build stubs/SqlServer/SqlServerStandIn.vbproj -nologo -v q || exit 1
export MONO_IOMAP=all
mono stubs/SqlServer/bin/Debug/net48/SqlServerStandIn.exe 14330 tests/schema.sql > tests/bin/sqlserver.log 2>&1 &
SQLSERVER=$!
trap 'kill $SQLSERVER 2>/dev/null' EXIT
for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null && break; sleep 0.2; done
RUNNER="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
cd tests/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then
    mono "$RUNNER" BeldeNor.Tests.dll -parallel none -noshadow | tee ../../xunit.log
else
    xvfb-run -a mono "$RUNNER" BeldeNor.Tests.dll -parallel none -noshadow | tee ../../xunit.log
fi
# The runner's summary: "Total: N, Errors: E, Failed: F, Skipped: K".
read -r TOTAL ERRORS FAILED SKIPPED < <(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' ../../xunit.log | tr -dc '0-9 \n' | tr -s ' ')
FAILED=$(( ${FAILED:-0} + ${ERRORS:-1} ))
echo "$(( ${TOTAL:-0} - FAILED - ${SKIPPED:-0} )) passed, $FAILED failed"
[ "$FAILED" -eq 0 ] && [ "${TOTAL:-0}" -gt 0 ]
