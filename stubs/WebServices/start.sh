#!/usr/bin/env bash
# Starts the stand-in for the TORSALIN and MX Solution web services (WebServices.exe under Mono) in the
# background: builds it if needed, writes its pid to run/webservices.pid and its log to run/webservices.log,
# and waits until both ports of ustawienia.xml accept connections.
set -u
cd "$(dirname "$0")"
exe=bin/Debug/WebServices.exe
if [ ! -f "$exe" ] || [ -n "$(find . -maxdepth 1 -newer "$exe" \( -name '*.vb' -o -name '*.vbproj' \))" ]; then
  dotnet build WebServices.vbproj -nologo -v q >/dev/null || { echo "WebServices: build failed" >&2; exit 1; }
fi
mkdir -p run
if [ -f run/webservices.pid ] && kill -0 "$(cat run/webservices.pid)" 2>/dev/null; then
  echo "WebServices: already running (pid $(cat run/webservices.pid))"; exit 0
fi
ports=$(grep -o 'port="[0-9]*"' ustawienia.xml | grep -o '[0-9]\+')
nohup mono "$exe" "$PWD" >run/webservices.log 2>&1 &
echo $! >run/webservices.pid
for _ in $(seq 1 100); do
  ok=1
  for p in $ports; do (exec 3<>/dev/tcp/127.0.0.1/$p) 2>/dev/null || ok=0; done
  [ $ok = 1 ] && { echo "WebServices: listening on 127.0.0.1 ports" $ports; exit 0; }
  kill -0 "$(cat run/webservices.pid)" 2>/dev/null || break
  sleep 0.2
done
echo "WebServices: did not start, see stubs/WebServices/run/webservices.log" >&2
exit 1
