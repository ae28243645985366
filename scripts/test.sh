#!/usr/bin/env bash
# Runs the tests under Mono on a virtual screen; prints last one line "N passed, N failed".
# Arguments go to the xunit runner (e.g. -class Automation.Tests.ClientTests).
set -uo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
# The program writes and reads its dates as dd/MM/yy and its money in dollars: an Australian locale.
export LANG=en_AU.UTF-8
# A fresh database for each run; the tests run from their own folder, where the program and its
# files are, with the runner copied beside them (Application.StartupPath is the runner's folder).
bash scripts/db.sh --fresh
bin=tests/Automation.Tests/bin/Debug/net48
cp src/bin/Debug/net48/Automation.ini "$bin/"
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.* "$bin/"
out=$(cd "$bin" && xvfb-run -a mono xunit.console.exe Automation.Tests.dll -noshadow -noappdomain "$@" 2>&1)
rc=$?
echo "$out"
line=$(echo "$out" | grep -E 'Total: [0-9]+' | tail -1)
if [ -z "$line" ]; then echo "0 passed, 1 failed"; exit 1; fi
num() { echo "$line" | grep -oE "$1: [0-9]+" | grep -oE '[0-9]+' || echo 0; }
total=$(num Total); failed=$(num Failed); errors=$(num Errors); skipped=$(num Skipped)
echo "$((total - failed - errors - skipped)) passed, $((failed + errors)) failed"
[ "$rc" -eq 0 ] && [ "$((failed + errors))" -eq 0 ]
