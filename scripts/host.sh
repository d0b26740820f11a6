#!/usr/bin/env bash
# The ASP.NET host on Mono: fastcgi-mono-server4 behind nginx, both run as plain processes.
#   host.sh start <working folder> <http port> <fastcgi port> <virtual path> <site folder>
#   host.sh stop  <working folder>
# The working folder holds the host's config, logs and pids, and is the application's current
# folder (where the server keeps its data files, its log and the serial port files).
set -euo pipefail
cd "$(dirname "$0")/.."
action=$1 work=$(mkdir -p "$2" && cd "$2" && pwd)
if [ "$action" = stop ]; then
    for pidfile in "$work"/nginx/nginx.pid "$work"/fastcgi.pid; do
        [ -f "$pidfile" ] || continue
        pid=$(cat "$pidfile")
        kill "$pid" 2>/dev/null || true
        # wait until the process is gone, so that a new start finds its ports free
        for _ in $(seq 100); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
        rm -f "$pidfile"
    done
    exit 0
fi
http_port=$3 fastcgi_port=$4 vpath=$5 site=$(cd "$6" && pwd)
mkdir -p "$work/nginx"
cat > "$work/nginx/nginx.conf" <<CONF
pid $work/nginx/nginx.pid;
error_log $work/nginx/error.log;
events {}
http {
    access_log $work/nginx/access.log;
    client_body_temp_path $work/nginx/body;
    fastcgi_temp_path $work/nginx/fastcgi;
    proxy_temp_path $work/nginx/proxy;
    uwsgi_temp_path $work/nginx/uwsgi;
    scgi_temp_path $work/nginx/scgi;
    server {
        listen 127.0.0.1:$http_port;
        root $site;
        location / {
            fastcgi_pass 127.0.0.1:$fastcgi_port;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
# ASP.NET shadow-copies bin/, so native libraries beside the assemblies (libSerial.so) are found
# through LD_LIBRARY_PATH.
(cd "$work"; LD_LIBRARY_PATH="$site/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}" nohup fastcgi-mono-server4 "/applications=$vpath:$site" "/socket=tcp:127.0.0.1:$fastcgi_port" \
    > "$work/fastcgi.log" 2>&1 & echo $! > "$work/fastcgi.pid")
nginx -e "$work/nginx/error.log" -c "$work/nginx/nginx.conf"
