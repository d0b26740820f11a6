#!/usr/bin/env bash
# Serves the slider example (001_ASPSlider) at http://127.0.0.1:8002/ASPSlider/example/Default.aspx
# on the same ASP.NET host as the server, or stops it:  slider.sh [start|stop]
# Its host's working folder is run/slider.
set -euo pipefail
cd "$(dirname "$0")/.."
if [ "${1:-start}" = stop ]; then
    exec bash scripts/host.sh stop run/slider
fi
[ -f 001_ASPSlider/src/bin/ASPSlider.dll ] || bash scripts/build.sh
bash scripts/host.sh start run/slider 8002 9002 /ASPSlider 001_ASPSlider/src
for _ in $(seq 60); do
    curl -sf -o /dev/null http://127.0.0.1:8002/ASPSlider/example/Default.aspx && { echo "slider example served"; exit 0; }
    sleep 1
done
echo "the slider example did not answer; see run/slider/fastcgi.log" >&2
exit 1
