#!/usr/bin/env bash
# Builds, starts the stand-ins on loopback (core service, label printer), then the viewer under Mono;
# under Xvfb when there is no display. The scanner stand-in runs inside the viewer (see README).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Velvalin.slnx -nologo -v q
gcc -shared -fPIC -o stubs/SerialLines/modemlines.so stubs/SerialLines/modemlines.c -ldl
shim="$PWD/stubs/SerialLines/modemlines.so"
export MONO_IOMAP=all MONO_EVENTLOG_TYPE="local:$PWD/eventlog"
mono stubs/CoreService/bin/Debug/net48/CoreService.exe </dev/null & core=$!
mono stubs/ZebraPrinter/bin/Debug/net48/ZebraPrinter.exe </dev/null & printer=$!
trap 'kill $core $printer' EXIT
sleep 2
cd GalriTecVelvalinUnitTreeViewer/src/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then
  LD_PRELOAD="$shim" mono GalriTecVelvalinUnitTreeViewer.exe
else
  xvfb-run -a -s "-screen 0 1400x900x24" env LD_PRELOAD="$shim" mono GalriTecVelvalinUnitTreeViewer.exe
fi
