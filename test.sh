#!/usr/bin/env bash
# Builds every project, then runs all tests under Mono and prints "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Velvalin.slnx -nologo -v q
export MONO_IOMAP=all MONO_EVENTLOG_TYPE="local:$PWD/tests/bin/eventlog"
cd tests/bin/Debug/net48
set +e
xvfb-run -a -s "-screen 0 1400x900x24" mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Tests.dll -xml results.xml | tee run.log
code=${PIPESTATUS[0]}
set -e
total=$(grep -o 'Total: [0-9]*' run.log | awk '{s+=$2} END{print s+0}')
failed=$(grep -o -E '(Failed|Errors): [0-9]*' run.log | awk '{s+=$2} END{print s+0}')
echo "$((total - failed)) passed, $failed failed"
[ "$code" -eq 0 ] && [ "$total" -gt 0 ]
