#!/usr/bin/env bash
# Starts the program: sets up the machine, builds, starts MariaDB and the stand-in server, then runs
# Automation.exe from its folder on the current DISPLAY, or under xvfb-run where there is none.
set -euo pipefail
cd "$(dirname "$0")/.."
# The program is written for an Australian machine: dates as dd/MM/yy, amounts in dollars.
export LANG=en_AU.UTF-8
bash scripts/setup.sh
bash scripts/build.sh
bash scripts/server.sh start
cd src/bin/Debug/net48
export MONO_IOMAP=all
# The program writes and reads its dates as dd/MM/yy and its money in dollars: an Australian locale.
export LANG=en_AU.UTF-8
# On the virtual screen a window manager runs too (Mono raises a window's Activated event, on which
# MainForm asks for the login and opens the start-up screen, only once a window manager marks it
# active), and the screen stays while the program runs again after restarting itself (Logout, Change
# database).
if [ -n "${DISPLAY:-}" ]; then exec mono Automation.exe
else exec xvfb-run -a sh -c 'matchbox-window-manager -use_titlebar no & mono Automation.exe
  while pgrep -f "mono $PWD/Automation.exe" >/dev/null; do sleep 1; done'; fi
