#!/bin/bash
# Stops the SQL Server stand-in started by start.sh.
cd "$(dirname "$0")"
[ -f run/pid ] && kill "$(cat run/pid)" 2>/dev/null
rm -f run/pid
