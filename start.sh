#!/usr/bin/env bash
# Builds and starts thw2LogBook_s in $DISPLAY with the stand-ins of stubs/: libuser32.so as Hamlog
# (its log: $HAMLOG_LOG, by default run/hamlog_log.txt, a copy of the sample log), the web logbooks server on 127.0.0.1:8765
# and the TQSL stand-in (its QSOs and the server's go to run/logbooks/).
set -e
cd "$(dirname "$0")"
dotnet build src -nologo -v q
gcc -shared -fPIC -o stubs/user32/libuser32.so stubs/user32/user32.c -ldl
mkdir -p run
[ -n "$HAMLOG_LOG" ] || [ -f run/hamlog_log.txt ] || cp stubs/user32/sample_log.txt run/hamlog_log.txt
export HAMLOG_LOG=${HAMLOG_LOG:-$PWD/run/hamlog_log.txt}
export TQSL_DATA=$PWD/run/logbooks
python3 stubs/logbooks/server.py 8765 stubs/logbooks/accounts.txt "$TQSL_DATA" 2>/dev/null & server=$!
trap 'kill $server' EXIT
ini=src/bin/Debug/net48/thw2LogBook_s.ini
if [ -f "$ini" ]; then # the service addresses point at the stand-in
  for kv in eQSLcc_url=/qslcard/importADIF.cfm HRDLOGnet_url=/NewEntry.aspx Clublog_url=/realtime.php QRZcom_url=/api; do
    sed -i "/^${kv%%=*}=/d" "$ini"
    printf '%s=http://127.0.0.1:8765%s\r\n' "${kv%%=*}" "${kv#*=}" >> "$ini"
  done
else
  echo "First start: enter the settings and 保存, then end and start again to use the stand-in logbooks."
fi
LD_LIBRARY_PATH=$PWD/stubs/user32 MONO_IOMAP=all mono src/bin/Debug/net48/thw2LogBook_s.exe
