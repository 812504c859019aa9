#!/bin/bash
# Builds and starts the program, with the SQL Server stand-in on 127.0.0.1:1433 holding the tables of
# the script given (tests/schema.sql when none is). Without a DISPLAY it runs under Xvfb.
cd "$(dirname "$0")"
dotnet build src/BeldeNor.vbproj -nologo -v q && dotnet build stubs/SqlServer/SqlServerStandIn.vbproj -nologo -v q || exit 1
mono stubs/SqlServer/bin/Debug/net48/SqlServerStandIn.exe 1433 "${1:-tests/schema.sql}" &
SQLSERVER=$!
trap 'kill $SQLSERVER 2>/dev/null' EXIT
cd src/bin/Debug/net48
export MONO_IOMAP=all MONO_HELP_VIEWER="${MONO_HELP_VIEWER:-xchm}"
if [ -n "${DISPLAY:-}" ]; then
    mono BeldeNor.exe
else
    xvfb-run -a -s "-screen 0 1280x1024x24" mono BeldeNor.exe
fi
