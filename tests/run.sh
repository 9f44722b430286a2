#!/usr/bin/env bash
# Builds and runs all tests: builds libuser32.so, starts an X display with openbox when $DISPLAY
# is unset, and the web logbooks stand-in on 127.0.0.1:8766 with a fresh data folder.
set -e
cd "$(dirname "$0")/.."
gcc -shared -fPIC -o stubs/user32/libuser32.so stubs/user32/user32.c -ldl
export LD_LIBRARY_PATH=$PWD/stubs/user32 MONO_IOMAP=all STUBS=$PWD/stubs TQSL_DATA=$(mktemp -d)
if [ -z "$DISPLAY" ]; then
  Xvfb :77 -screen 0 1024x768x24 -nolisten tcp & export DISPLAY=:77
  sleep 2
  openbox >/dev/null 2>&1 & sleep 1
fi
python3 stubs/logbooks/server.py 8766 stubs/logbooks/accounts.txt "$TQSL_DATA" 2>/dev/null &
trap 'kill $(jobs -p) 2>/dev/null' EXIT
dotnet test tests
