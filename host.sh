#!/bin/bash
# Sets up and runs the Package Approval Status page on this machine:
#   ./host.sh start   installs what is missing, builds, starts PostgreSQL (127.0.0.1:5433, the
#                     port of web.config), fastcgi-mono-server4 and nginx, and prints the page's URL
#   ./host.sh test    the same, then the tests in tests/; stops what it started; fails when a test fails
#   ./host.sh stop    stops what start started
set -e
ROOT="$(cd "$(dirname "$0")" && pwd)"
SRC="$ROOT/src"
RUN="$ROOT/.run"
WEB_PORT="${WEB_PORT:-8080}"
FASTCGI_PORT="${FASTCGI_PORT:-9000}"
PG_PORT=5433
PG_BIN="$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)"
# The database's folder, where the postgres user can reach it wherever this checkout is.
PG_DATA="/var/lib/postgresql/emr-$(echo "$ROOT" | md5sum | cut -c1-8)"
export MONO_IOMAP=all

install_missing() {
    local missing=""
    command -v mono >/dev/null || missing="$missing mono-complete"
    command -v fastcgi-mono-server4 >/dev/null || missing="$missing mono-fastcgi-server4"
    command -v nginx >/dev/null || missing="$missing nginx-light"
    [ -x "$PG_BIN/initdb" ] || missing="$missing postgresql"
    command -v x86_64-w64-mingw32-windres >/dev/null || missing="$missing binutils-mingw-w64-x86-64"
    command -v curl >/dev/null || missing="$missing curl"
    if [ -n "$missing" ]; then
        apt-get update -q
        DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
        PG_BIN="$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)"
    fi
    (cd "$SRC" && npm install --no-audit --no-fund)
}

build() {
    dotnet build "$SRC/App.vbproj" -nologo -v q
}

start_db() {
    if [ ! -d "$PG_DATA" ]; then
        install -d -o postgres "$PG_DATA"
        su postgres -c "'$PG_BIN/initdb' -D '$PG_DATA' -U postgres --auth=trust" >/dev/null
        local fresh=1
    fi
    su postgres -c "'$PG_BIN/pg_ctl' -D '$PG_DATA' -l '$PG_DATA/server.log' -w \
        -o \"-p $PG_PORT -k /tmp -c listen_addresses=127.0.0.1\" start" >/dev/null
    if [ -n "$fresh" ]; then
        psql -h 127.0.0.1 -p $PG_PORT -U postgres -q -c "CREATE ROLE emr LOGIN" -c "CREATE DATABASE emr OWNER emr"
        psql -h 127.0.0.1 -p $PG_PORT -U emr -d emr -q -v ON_ERROR_STOP=1 -f "$SRC/App_Data/schema.sql"
    fi
}

start_host() {
    mkdir -p "$RUN"
    fastcgi-mono-server4 /applications=/:"$SRC" /socket=tcp:127.0.0.1:$FASTCGI_PORT \
        /logfile="$RUN/fastcgi.log" >"$RUN/fastcgi.out" 2>&1 &
    echo $! >"$RUN/fastcgi.pid"
    cat >"$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
    access_log $RUN/nginx-access.log;
    client_body_temp_path $RUN/nginx-body;
    fastcgi_temp_path $RUN/nginx-fastcgi;
    server {
        listen 127.0.0.1:$WEB_PORT;
        root $SRC;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF
    nginx -c "$RUN/nginx.conf" -p "$RUN"
    # The first request compiles and loads the application.
    for i in $(seq 60); do
        curl -sf -o /dev/null "http://127.0.0.1:$WEB_PORT/Login.aspx" && return 0
        sleep 1
    done
    echo "the host did not answer; see $RUN/fastcgi.out" >&2
    return 1
}

stop() {
    [ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -p "$RUN" -s stop 2>/dev/null || true
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
    rm -f "$RUN/fastcgi.pid"
    [ -f "$PG_DATA/postmaster.pid" ] && su postgres -c "'$PG_BIN/pg_ctl' -D '$PG_DATA' -m fast stop" >/dev/null || true
}

case "$1" in
    start)
        stop
        install_missing; build; start_db; start_host
        echo "Sign in:  http://127.0.0.1:$WEB_PORT/Login.aspx?UserId=YOUR_USER&ReturnUrl=/EMR/PackageApprovalStatusView.aspx%3FDoCode%3DYOUR_DOCODE"
        echo "The page: http://127.0.0.1:$WEB_PORT/EMR/PackageApprovalStatusView.aspx?DoCode=YOUR_DOCODE"
        ;;
    test)
        stop
        install_missing; build; start_db; start_host
        trap stop EXIT
        EMR_URL="http://127.0.0.1:$WEB_PORT" EMR_DB="Host=127.0.0.1;Port=$PG_PORT;Database=emr;Username=emr" EMR_LOG="$SRC/App_Data/Logs/ErrorLog.txt" \
            dotnet test "$ROOT/tests/PageTests.vbproj" -nologo
        ;;
    stop)
        stop
        ;;
    *)
        echo "usage: $0 start|test|stop" >&2
        exit 2
        ;;
esac
