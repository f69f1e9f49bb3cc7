#!/usr/bin/env bash
# Stand-in for the maker's update server: nginx on 127.0.0.1 serves the update page from a folder.
# The program reaches it through the http_proxy setting (http_proxy=http://127.0.0.1:PORT), so the
# URL in frmMain stays as it is. ORCA_UPDATE_DIR (default /tmp/orca-update) holds a copy of www/
# and nginx's files; ORCA_UPDATE_PORT (default 8089) is the port. "stop" stops it.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
dir=${ORCA_UPDATE_DIR:-/tmp/orca-update}
port=${ORCA_UPDATE_PORT:-8089}

if [ -s "$dir/nginx.pid" ]; then
    kill "$(cat "$dir/nginx.pid")" 2> /dev/null || true
    sleep 0.5
fi
[ "${1:-}" = "stop" ] && exit 0

mkdir -p "$dir"
rm -rf "$dir/www"
cp -r "$here/www" "$dir/www"
chmod -R a+rX "$dir"
cat > "$dir/nginx.conf" <<CONF
pid $dir/nginx.pid;
error_log $dir/error.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$port;
        root $dir/www;
    }
}
CONF
nginx -c "$dir/nginx.conf"
echo "update server stand-in: http_proxy=http://127.0.0.1:$port, pages in $dir/www"
