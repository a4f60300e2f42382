#!/usr/bin/env bash
# Builds the site into out/site, laid out as a precompiled ASP.NET site, and serves it on 127.0.0.1:
# Debian's mono-fastcgi-server4 behind nginx.
#   ./run.sh start   serves it until Ctrl-C
#   ./run.sh test    serves it, runs the tests against it, then stops it
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
OUT=$PWD/out
SITE=$OUT/site

dotnet build src/App.vbproj -o "$SITE/bin"
dotnet build stubs/Stubs.vbproj -o "$SITE/bin"
cp -r src/Site/. "$SITE"
cp src/Precompiled/*.compiled "$SITE/bin"
cp stubs/SignIn.ashx "$SITE"

cat > "$OUT/nginx.conf" <<CONF
daemon off;
pid $OUT/nginx.pid;
error_log $OUT/nginx-error.log;
events {}
http {
    access_log off;
    client_body_temp_path $OUT/nginx-body;
    server {
        listen 127.0.0.1:$PORT;
        root $SITE;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF

fastcgi-mono-server4 /applications=/:"$SITE" /socket=tcp:127.0.0.1:$FASTCGI_PORT &
nginx -c "$OUT/nginx.conf" &
trap 'kill $(jobs -p) 2>/dev/null' EXIT
# Waits until the site answers: nginx says 502 while mono-fastcgi-server4 is not up yet.
for i in $(seq 60); do
    case $(curl -s -o /dev/null -w '%{http_code}' "http://127.0.0.1:$PORT/") in 000|502) sleep 1 ;; *) break ;; esac
done

if [ "${1:-start}" = test ]; then
    SITE_URL=http://127.0.0.1:$PORT SITE_DIR=$SITE dotnet test tests/Tests.vbproj
else
    PAGE=/PharmacyStore/ReorderLevelReportView.aspx?StoreCounter=1
    echo "Open http://127.0.0.1:$PORT$PAGE"
    echo "Signed in (stand-in): http://127.0.0.1:$PORT/SignIn.ashx?UserName=NAME&ReturnUrl=$PAGE"
    wait
fi
