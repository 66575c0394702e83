#!/usr/bin/env bash
# Serves site/ on http://127.0.0.1:$PORT (default 8080): Mono's fastcgi-mono-server4 runs the pages,
# nginx passes every request to it. Ctrl-C (or TERM) ends both.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-8080}
run=$(mktemp -d)
chmod 755 "$run"
cat > "$run/nginx.conf" <<EOF
user $(id -un);
pid $run/nginx.pid;
error_log stderr;
events {}
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    server {
        listen 127.0.0.1:$port;
        root $here/site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass unix:$run/mono.sock;
        }
    }
}
EOF
fastcgi-mono-server4 /applications=/:"$here/site" /socket=unix:"$run/mono.sock" &
mono=$!
nginx -c "$run/nginx.conf" -g 'daemon off;' &
web=$!
trap 'kill $mono $web 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
echo "Serving http://127.0.0.1:$port/Insurance/ApprovedRequests.aspx"
wait -n
