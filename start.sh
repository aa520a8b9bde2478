#!/bin/bash
# Starts the site in its host: builds it, creates its database from the shipped schema when it is missing,
# and serves it through nginx and fastcgi-mono-server4 on 127.0.0.1:PORT until it is stopped (Ctrl-C).
# Usage: ./start.sh [PORT] [SITE_ROOT]. SITE_ROOT, src/ by default, is where the site and its database are;
# another folder gets a copy of the built site.
set -e
cd "$(dirname "$0")"
port=${1:-8080}
root=$(realpath -m "${2:-src}")
dotnet build src/App.vbproj -nologo -v q
if [ "$root" != "$PWD/src" ]; then
    mkdir -p "$root/App_Data"
    cp -r src/web.config src/bin src/images "$root/"
    cp src/App_Data/schema.sql "$root/App_Data/"
fi
[ -f "$root/App_Data/security.db" ] || sqlite3 "$root/App_Data/security.db" < "$root/App_Data/schema.sql"

run=$(mktemp -d)
cat > "$run/nginx.conf" <<CONF
daemon off;
user root;
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    proxy_temp_path $run/proxy;
    scgi_temp_path $run/scgi;
    uwsgi_temp_path $run/uwsgi;
    server {
        listen 127.0.0.1:$port;
        root $root;
        location / {
            fastcgi_pass unix:$run/fastcgi.socket;
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
        }
    }
}
CONF
fastcgi-mono-server4 --socket=unix:"$run/fastcgi.socket" --applications=/:"$root" &
mono_pid=$!
nginx -p "$run" -e "$run/error.log" -c "$run/nginx.conf" &
nginx_pid=$!
trap 'kill $nginx_pid $mono_pid 2>/dev/null; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
echo "http://127.0.0.1:$port/admin/securitygroups/clonepermissions.aspx"
wait -n
