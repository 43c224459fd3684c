#!/usr/bin/env bash
# Serves the site in src/ on 127.0.0.1, port $1 (8080 when none), through nginx and
# fastcgi-mono-server4, in the foreground; stopping it ends both servers.
set -eu
port=${1:-8080}
root=$(cd "$(dirname "$0")/src" && pwd)
run=${TMPDIR:-/tmp}/helloworld-site.$port
mkdir -p "$run"
trap 'kill $(jobs -p) 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 143' INT TERM
cat > "$run/nginx.conf" <<CONF
daemon off;
master_process off;
pid $run/nginx.pid;
error_log stderr;
events {}
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    proxy_temp_path $run/proxy;
    uwsgi_temp_path $run/uwsgi;
    scgi_temp_path $run/scgi;
    server {
        listen 127.0.0.1:$port;
        root $root;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass unix:$run/mono.sock;
        }
    }
}
CONF
rm -f "$run/mono.sock"
MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$root"/ /socket=unix:"$run/mono.sock" &
nginx -e stderr -p "$run" -c "$run/nginx.conf" &
wait -n
