#!/usr/bin/env bash
# Serves part 008's web service (web/SPMetadataUpdaterService.asmx) on http://127.0.0.1:PORT/
# (default 8008) over the SharePoint stand-in of stubs/SharePoint: Mono's ASP.NET server of the
# XSP project (fastcgi-mono-server4) behind nginx. Build first (./build.sh); stop with Ctrl+C.
set -euo pipefail
web="$(cd "$(dirname "$0")/web" && pwd)"
port="${1:-8008}"
run="$(mktemp -d)"
trap 'kill $fastcgi 2>/dev/null; rm -rf "$run"' EXIT
fastcgi-mono-server4 /applications=/:"$web" /socket=unix:"$run/fastcgi.sock" &
fastcgi=$!
cat > "$run/nginx.conf" <<CONF
user root;
pid $run/nginx.pid;
error_log stderr;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:$port;
    root $web;
    location / {
      include /etc/nginx/fastcgi.conf;
      fastcgi_param PATH_INFO "";
      fastcgi_pass unix:$run/fastcgi.sock;
    }
  }
}
CONF
nginx -p "$run" -c "$run/nginx.conf" -g 'daemon off;'
