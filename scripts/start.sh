#!/usr/bin/env bash
# Starts the program: sets up the machine, builds, starts MariaDB and the stand-in server, then runs
# Automation.exe from its folder on the current DISPLAY, or under xvfb-run where there is none.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/setup.sh
bash scripts/build.sh
bash scripts/server.sh start
cd src/bin/Debug/net48
export MONO_IOMAP=all
# The program writes and reads its dates as dd/MM/yy and its money in dollars: an Australian locale.
export LANG=en_AU.UTF-8
if [ -n "${DISPLAY:-}" ]; then exec mono Automation.exe; else exec xvfb-run -a mono Automation.exe; fi
