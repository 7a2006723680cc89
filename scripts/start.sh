#!/usr/bin/env bash
# Starts the program as its users start it, with the stand-ins it needs: the SQL Server stand-in
# (database DEMO), the TORSALIN and MX Solution web services' stand-ins, then telnoro.exe under Mono
# (on Xvfb when there is no display). The stand-ins are stopped when the program ends.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build 002_telnoro/src/telnoro.vbproj -nologo -v q >/dev/null || exit 1
bash stubs/SqlServer/start.sh || exit 1
bash stubs/WebServices/start.sh || exit 1
trap 'bash stubs/WebServices/stop.sh; bash stubs/SqlServer/stop.sh' EXIT
if [ -n "${DISPLAY:-}" ]; then
  mono 002_telnoro/src/bin/Debug/telnoro.exe "$@"
else
  xvfb-run -a -s "-screen 0 1280x1024x24" mono 002_telnoro/src/bin/Debug/telnoro.exe "$@"
fi
