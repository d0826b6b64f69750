#!/bin/bash
# Builds and serves the site until stopped.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}
dotnet build src/test.vbproj
dotnet build stubs/ACAWebThumb/ACAWebThumb.vbproj
run=$(mktemp -d)
chmod 755 "$run"
mkdir "$run/logs"
cat > "$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log stderr;
events {}
http {
  server {
    listen 127.0.0.1:$PORT;
    root $PWD/src;
    location / {
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
      fastcgi_pass 127.0.0.1:$((PORT + 1));
    }
  }
}
CONF
trap 'exit' INT TERM
trap 'kill $(jobs -p) 2>/dev/null; rm -rf "$run"' EXIT
MONO_IOMAP=all fastcgi-mono-server4 /applications=/:$PWD/src /socket=tcp:127.0.0.1:$((PORT + 1)) &
nginx -p "$run" -c "$run/nginx.conf" -g 'daemon off;' &
wait -n
