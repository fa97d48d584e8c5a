#!/usr/bin/env bash
# Starts the procedure request page: installs what is missing, builds, creates the database from
# src/App_Data/Schema.sql when it is missing, and serves the application root with
# fastcgi-mono-server4 behind nginx on 127.0.0.1:$PORT (8080). `./start.sh stop` stops it.
# ROOT (default src/) is the application root served; the test command points it at a copy.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
ROOT=${ROOT:-$here/src}
PORT=${PORT:-8080}
run=/tmp/app-host-$PORT

stop() {
  for name in nginx mono; do
    if [ -f "$run/$name.pid" ]; then kill "$(cat "$run/$name.pid")" 2>/dev/null || true; rm -f "$run/$name.pid"; fi
  done
}
if [ "${1:-}" = stop ]; then stop; exit 0; fi

missing=""
command -v mono >/dev/null || missing="$missing mono-complete"
command -v fastcgi-mono-server4 >/dev/null || missing="$missing mono-fastcgi-server4"
command -v nginx >/dev/null || missing="$missing nginx-light"
command -v sqlite3 >/dev/null || missing="$missing sqlite3"
command -v llvm-rc >/dev/null || missing="$missing llvm"
if [ -n "$missing" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
[ -d "$here/src/node_modules" ] || (cd "$here/src" && npm install --no-audit --no-fund --silent)
dotnet build "$here/src/App.vbproj" -nologo -v q
[ -f "$ROOT/App_Data/App.db" ] || sqlite3 "$ROOT/App_Data/App.db" < "$ROOT/App_Data/Schema.sql"

stop
mkdir -p "$run"
cat > "$run/nginx.conf" <<CONF
worker_processes 1;
pid $run/nginx.pid;
error_log $run/nginx.log;
events {}
http {
  access_log off;
  client_body_temp_path $run; fastcgi_temp_path $run; proxy_temp_path $run; uwsgi_temp_path $run; scgi_temp_path $run;
  server {
    listen 127.0.0.1:$PORT;
    root $ROOT;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_pass 127.0.0.1:$((PORT + 1000));
    }
  }
}
CONF
nohup fastcgi-mono-server4 --applications=/:"$ROOT" --socket=tcp:127.0.0.1:$((PORT + 1000)) > "$run/mono.log" 2>&1 &
echo $! > "$run/mono.pid"
nginx -c "$run/nginx.conf"
for _ in $(seq 60); do
  curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx" && break
  sleep 1
done
curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx" || { cat "$run/mono.log"; echo "The host did not start."; exit 1; }
echo "Serving $ROOT on http://127.0.0.1:$PORT/ (stop: ./start.sh stop)"
