#!/usr/bin/env bash
# Starts the server (002_WELLEFEN) at http://127.0.0.1:8001/WELLEFEN/VGPTZ.asmx, or stops it:
#   server.sh [start|stop]
# Its working folder, run/server (or $PTZ_SERVER_DIR), holds VGPTZCOM.XML, VGPTZCAMS.XML,
# VGPTZUSERS.XML, VGPTZPATROLS.XML, the PTZPROLOG-*.TXT logs and the serial port files COM1, ...
set -euo pipefail
cd "$(dirname "$0")/.."
work=${PTZ_SERVER_DIR:-run/server}
if [ "${1:-start}" = stop ]; then
    exec bash scripts/host.sh stop "$work"
fi
[ -f 002_WELLEFEN/src/bin/WELLEFEN.dll ] || bash scripts/build.sh
bash scripts/host.sh start "$work" 8001 9001 /WELLEFEN 002_WELLEFEN/src
# The first request starts the application (Global.Application_Start loads the engine).
for _ in $(seq 60); do
    curl -sf -o /dev/null http://127.0.0.1:8001/WELLEFEN/VGPTZ.asmx && { echo "server started"; exit 0; }
    sleep 1
done
echo "server did not answer; see $work/fastcgi.log" >&2
exit 1
