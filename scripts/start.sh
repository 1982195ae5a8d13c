#!/bin/bash
# Start: the database with the schema and this month's sample sales, the printer stand-in, then
# the program under mono (under xvfb-run where there is no display).
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
bash stubs/sample_sales.sh 1 "$(date +%Y%m)"
export LANG=ja_JP.UTF-8 MONO_IOMAP=all
exe="$PWD/src/bin/Debug/net48/H5015SK.exe"
mkdir -p ~/H5015SK && cd ~/H5015SK
if [ -n "$DISPLAY" ]; then mono "$exe"; else xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe"; fi
