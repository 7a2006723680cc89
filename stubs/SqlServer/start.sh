#!/bin/bash
# Starts the SQL Server stand-in in the background (building it first if needed) and waits until
# it listens on the port of settings.xml. Log and pid file in run/.
set -e
cd "$(dirname "$0")"
exe=bin/Debug/SqlServerStub.exe
mkdir -p run
if [ ! -f $exe ] || [ -n "$(find . -maxdepth 1 \( -name '*.vb' -o -name '*.vbproj' \) -newer $exe)" ]; then
  dotnet build SqlServerStub.vbproj -nologo -v q >run/build.log || { cat run/build.log; exit 1; }
fi
if [ -f run/pid ] && kill -0 "$(cat run/pid)" 2>/dev/null; then echo "already running"; exit 0; fi
port=$(sed -n 's:.*<port>\(.*\)</port>.*:\1:p' settings.xml)
nohup mono $exe "$PWD/settings.xml" >run/log 2>&1 &
echo $! >run/pid
for i in $(seq 1 100); do
  if (echo >/dev/tcp/127.0.0.1/$port) 2>/dev/null; then echo "SQL Server stand-in on 127.0.0.1:$port"; exit 0; fi
  kill -0 "$(cat run/pid)" 2>/dev/null || break
  sleep 0.1
done
cat run/log; exit 1
