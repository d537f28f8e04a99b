#!/usr/bin/env bash
# Builds the site and serves src/ with Mono's FastCGI server behind nginx on 127.0.0.1.
#   bash run.sh start [PORT]  serves the site until Ctrl+C (port 8080 unless given)
#   bash run.sh test          serves it on a free port, runs the tests in tests/ against it, and stops it
set -euo pipefail
cd "$(dirname "$0")"
free_port() { python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])'; }

dotnet build src/App.vbproj -nologo -v q
port=${2:-8080}
[ "${1:-}" = test ] && port=$(free_port)
fastcgi_port=$(free_port)
run=$(mktemp -d)
chmod 755 "$run"
cat > "$run/nginx.conf" <<CONF
daemon off;
error_log $run/nginx.log;
pid $run/nginx.pid;
events {}
http {
    access_log off;
    client_body_temp_path $run;
    server {
        listen 127.0.0.1:$port;
        root $PWD/src;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$fastcgi_port;
        }
    }
}
CONF
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:$fastcgi_port > "$run/fastcgi.log" 2>&1 &
nginx -c "$run/nginx.conf" &
trap 'kill $(jobs -p) 2> /dev/null; wait' EXIT
site=http://127.0.0.1:$port
until curl -s -o /dev/null "$site/LoanApplicationRequest_IBL.aspx"; do sleep 1; done

if [ "${1:-}" = test ]; then
    SITE_URL=$site dotnet test tests -nologo
else
    echo "Sign in and open the page: $site/SignIn.ashx?userId=7&customerId=21&accountId=301&orgElementId=5"
    wait
fi
