#!/usr/bin/env bash
# Builds the solution, starts the stand-ins the tests need and runs all tests under Mono (on Xvfb).
# Prints a closing line "N passed, N failed"; exits non-zero when anything fails.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build TelnoRo.sln -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }

started=()
for s in SqlServer WebServices; do
  if [ -x stubs/$s/start.sh ] || [ -f stubs/$s/start.sh ]; then
    bash stubs/$s/stop.sh >/dev/null 2>&1
    [ "$s" = SqlServer ] && rm -rf stubs/SqlServer/data
    bash stubs/$s/start.sh && started+=("$s")
  fi
done
stop_all() { for s in "${started[@]}"; do bash stubs/$s/stop.sh >/dev/null 2>&1; done; [ -n "${home:-}" ] && rm -rf "$home"; }
trap stop_all EXIT

runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
out=$(mktemp)
# A home of its own, so no file-dialog folder or registry value left by an earlier run is read;
# a run that hangs is stopped and counted as failed.
home=$(mktemp -d)
export HOME=$home
xvfb-run -a -s "-screen 0 1280x1024x24" timeout -k 10 1200 mono "$runner" tests/bin/Debug/Tests.dll -parallel none -noshadow -noappdomain "$@" 2>&1 | tee "$out"
line=$(grep -E "Tests? +Total:" "$out" | tail -1)
total=$(echo "$line" | sed -E 's/.*Total: *([0-9]+).*/\1/')
failed=$(echo "$line" | sed -E 's/.*Failed: *([0-9]+).*/\1/')
errors=$(echo "$line" | sed -E 's/.*Errors: *([0-9]+).*/\1/')
skipped=$(echo "$line" | sed -E 's/.*Skipped: *([0-9]+).*/\1/')
if [ -z "$line" ]; then echo "0 passed, 1 failed"; exit 1; fi
failed=$((failed + errors))
echo "$((total - failed - skipped)) passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$total" -gt 0 ]
