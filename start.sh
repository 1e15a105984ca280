#!/usr/bin/env bash
# Builds the site and serves it at http://127.0.0.1:$PORT/ (default 8080) until stopped: nginx in front of
# Mono's fastcgi-mono-server4 (on PORT+1), standing in for IIS. WEB_ROOT (default src/) is the site's root;
# its App_Data/EMR.db is made from src/App_Data/Schema.sql when missing. NO_BUILD=1 skips the build.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
root=${WEB_ROOT:-$here/src}
port=${PORT:-8080}
[ -n "${NO_BUILD:-}" ] || dotnet build "$here/src/App.vbproj" -nologo -v:q
mkdir -p "$root/App_Data"
[ -f "$root/App_Data/EMR.db" ] || sqlite3 "$root/App_Data/EMR.db" < "$here/src/App_Data/Schema.sql"
run=$(mktemp -d)
cat > "$run/nginx.conf" <<CONF
daemon off;
user root;
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
    include /etc/nginx/mime.types;
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    proxy_temp_path $run/proxy;
    uwsgi_temp_path $run/uwsgi;
    scgi_temp_path $run/scgi;
    server {
        listen 127.0.0.1:$port;
        root $root;
        location ~ ^/(App_Data|bin|obj)/|\.(config|vb|vbproj)$ { return 404; }
        location ~ \.aspx(/|$) {
            include /etc/nginx/fastcgi_params;
            fastcgi_split_path_info ^(.+\.aspx)(/.*)$;
            fastcgi_param PATH_INFO \$fastcgi_path_info;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$((port + 1));
        }
    }
}
CONF
trap 'kill $(jobs -p) 2>/dev/null; rm -rf "$run"' EXIT
trap exit INT TERM
fastcgi-mono-server4 /applications=/:"$root"/ /socket=tcp:127.0.0.1:$((port + 1)) &
nginx -c "$run/nginx.conf" -p "$run" &
echo "Serving $root at http://127.0.0.1:$port/"
wait -n
