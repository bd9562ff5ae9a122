#!/usr/bin/env bash
# Builds every project, then runs all tests under Mono (on Xvfb when there is no display) and prints
# "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Velvalin.slnx -nologo -v q
gcc -shared -fPIC -o stubs/SerialLines/modemlines.so stubs/SerialLines/modemlines.c -ldl
export MONO_IOMAP=all MONO_EVENTLOG_TYPE="local:$PWD/tests/bin/eventlog"
if [ -z "${DISPLAY:-}" ]; then
  # Xvfb picks a free display and writes its number once it is ready.
  displayfile=$(mktemp)
  Xvfb -displayfd 9 -screen 0 1400x900x24 -nolisten tcp 9>"$displayfile" & xvfb=$!
  trap 'kill $xvfb; rm -f "$displayfile"' EXIT
  for i in $(seq 100); do [ -s "$displayfile" ] && break; sleep 0.1; done
  export DISPLAY=":$(cat "$displayfile")"
fi
cd tests/bin/Debug/net48
set +e
# A run that has not finished in 15 minutes is stopped: SIGQUIT makes Mono print its threads first.
LD_PRELOAD="$OLDPWD/stubs/SerialLines/modemlines.so" timeout -s QUIT -k 30 900 mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Tests.dll -xml results.xml | tee run.log
code=${PIPESTATUS[0]}
set -e
total=$(grep -o 'Total: [0-9]*' run.log | awk '{s+=$2} END{print s+0}')
failed=$(grep -o -E '(Failed|Errors): [0-9]*' run.log | awk '{s+=$2} END{print s+0}')
if [ "$code" -eq 124 ] || [ "$code" -eq 137 ]; then
  echo "A test did not finish: the run was stopped after 15 minutes (the threads are listed above)."
  failed=$((failed + 1))
fi
echo "$((total - failed)) passed, $failed failed"
[ "$code" -eq 0 ] && [ "$total" -gt 0 ]
