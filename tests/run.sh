#!/usr/bin/env bash
# Builds and runs all tests: builds libuser32.so, starts the web logbooks stand-in on
# 127.0.0.1:8766 with a fresh data folder, and runs the tests in an X display of their own
# (Xvfb with openbox, so that windows get activated).
set -e
cd "$(dirname "$0")/.."
gcc -shared -fPIC -o stubs/user32/libuser32.so stubs/user32/user32.c -ldl
export LD_LIBRARY_PATH=$PWD/stubs/user32 MONO_IOMAP=all STUBS=$PWD/stubs TQSL_DATA=$(mktemp -d)
python3 stubs/logbooks/server.py 8766 stubs/logbooks/accounts.txt "$TQSL_DATA" 2>/dev/null &
trap 'kill $!' EXIT
xvfb-run -a -s "-screen 0 1024x768x24" bash -c 'openbox >/dev/null 2>&1 & sleep 1; dotnet test tests'
