#!/usr/bin/env bash
# Stops the web services' stand-in started by start.sh (the pid in run/webservices.pid).
cd "$(dirname "$0")"
[ -f run/webservices.pid ] || exit 0
pid=$(cat run/webservices.pid)
kill "$pid" 2>/dev/null && for _ in $(seq 1 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
rm -f run/webservices.pid
