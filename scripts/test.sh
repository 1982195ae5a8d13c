#!/bin/bash
# Build and test: sets up what the program needs, builds, and runs the tests under Xvfb.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
export LANG=ja_JP.UTF-8 MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests
