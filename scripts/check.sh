#!/usr/bin/env bash
# One command on a clean machine: set up, build, run the tests.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/setup.sh
bash scripts/build.sh
bash scripts/server.sh start
bash scripts/test.sh
