#!/usr/bin/env bash
# Builds the site and serves src/ at http://127.0.0.1:PORT (first argument, 8080 if none) until stopped:
# nginx on PORT hands every request to fastcgi-mono-server4 on PORT+1.
set -eu
cd "$(dirname "$0")"
port=${1:-8080}
site=$PWD/src
dotnet build src/App.vbproj -nologo -v q
[ -f src/App_Data/Bridge.db ] || sqlite3 src/App_Data/Bridge.db < src/App_Data/Bridge.sql
run=$(mktemp -d)
cat > "$run/nginx.conf" <<CONF
daemon off;
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    server {
        listen 127.0.0.1:$port;
        root $site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$((port + 1));
        }
    }
}
CONF
fastcgi-mono-server4 /applications=/:"$site"/ /socket=tcp:127.0.0.1:$((port + 1)) > "$run/mono.log" 2>&1 &
mono=$!
nginx -c "$run/nginx.conf" -p "$run" &
web=$!
trap 'kill $mono $web 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
for i in $(seq 120); do
    curl -sf -o /dev/null "http://127.0.0.1:$port/OpcionEdit.aspx" && break
    sleep 1
done
echo "Open http://127.0.0.1:$port/OpcionEdit.aspx?mano=1&texto=Problema%201&remate=4"
wait
