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
if [ -n "${DISPLAY:-}" ]; then exec mono Automation.exe; else exec xvfb-run -a mono Automation.exe; fi
