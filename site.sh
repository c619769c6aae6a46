#!/bin/bash
# Builds the page and serves it with Mono's fastcgi-mono-server4 behind nginx on 127.0.0.1.
#   bash site.sh start   build, start the site and print its URL
#   bash site.sh stop    stop it
#   bash site.sh test    build, start, run the tests, stop
# PORT (default 8080) is nginx's port, FASTCGI_PORT (default 9001) the Mono server's.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9001}
RUN=$PWD/run
URL=http://127.0.0.1:$PORT/AmortizationChart_Urban.aspx

start() {
    dotnet build src/App.vbproj -c Release -o site/bin
    mkdir -p "$RUN"
    cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
    access_log $RUN/nginx-access.log;
    client_body_temp_path $RUN;
    fastcgi_temp_path $RUN;
    server {
        listen 127.0.0.1:$PORT;
        root $PWD/site;
        location / {
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
    nohup fastcgi-mono-server4 /applications=/:"$PWD/site" /socket=tcp:127.0.0.1:$FASTCGI_PORT \
        > "$RUN/fastcgi.log" 2>&1 &
    echo $! > "$RUN/fastcgi.pid"
    nginx -c "$RUN/nginx.conf" -p "$RUN"
    for i in $(seq 60); do
        curl -sf -o /dev/null "$URL" && { echo "$URL"; return 0; }
        sleep 1
    done
    echo "the site did not answer at $URL; see $RUN" >&2
    return 1
}

stop() {
    [ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -p "$RUN" -s stop || true
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
    rm -f "$RUN/fastcgi.pid"
}

case "$1" in
    start) start ;;
    stop) stop ;;
    test)
        trap stop EXIT
        start
        SITE_URL=$URL dotnet test tests/PageTests.vbproj
        ;;
    *) echo "usage: bash site.sh start|stop|test" >&2; exit 2 ;;
esac
