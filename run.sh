#!/usr/bin/env bash
# ./run.sh start  build, start PostgreSQL, load the schema and the stand-in data, serve the site, print its URL
# ./run.sh test   build, start PostgreSQL and the site, run the tests, stop what it started
# ./run.sh stop   stop the site and PostgreSQL
# Settings: SITE_PORT (default 8080), FASTCGI_PORT (default 9000); the database's port, name and user are
# read from the connection string in src/web.config.
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
RUN=$ROOT/.run
SITE_PORT=${SITE_PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
conn=$(grep -o 'connectionString="[^"]*"' src/web.config)
setting() { sed -n "s/.*$1=\([^;\"]*\).*/\1/p" <<<"$conn"; }
DB_PORT=$(setting Port) DB_NAME=$(setting Database) DB_USER=$(setting Username)
PG_BIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
URL=http://127.0.0.1:$SITE_PORT
# PostgreSQL runs as user postgres: where that user cannot reach this folder (a clone under /root, say), the
# cluster lives in its home instead of .run/pg.
PG_DATA=$RUN/pg
if [ "$(id -u)" = 0 ] && ! runuser -u postgres -- test -x "$ROOT"; then
    PG_DATA=$(getent passwd postgres | cut -d: -f6)/cashclose-$(printf %s "$ROOT" | md5sum | cut -c1-8)
fi

as_postgres() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }
psql_as() { local user=$1; shift; PGOPTIONS=--client-min-messages=warning psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -p "$DB_PORT" -U "$user" "$@"; }

start_db() {
    mkdir -p "$RUN"
    if [ ! -s "$PG_DATA/PG_VERSION" ]; then
        mkdir -p "$PG_DATA"
        if [ "$(id -u)" = 0 ]; then chown postgres "$PG_DATA"; fi
        as_postgres "$PG_BIN/initdb" -D "$PG_DATA" -U postgres --auth=trust >/dev/null
    fi
    if ! as_postgres "$PG_BIN/pg_ctl" -D "$PG_DATA" status >/dev/null 2>&1; then
        as_postgres "$PG_BIN/pg_ctl" -D "$PG_DATA" -l "$PG_DATA/server.log" -w \
            -o "-p $DB_PORT -c listen_addresses=127.0.0.1 -c unix_socket_directories=''" start >/dev/null
    fi
    psql_as postgres -d postgres -tAc "SELECT 1 FROM pg_roles WHERE rolname = '$DB_USER'" | grep -q 1 ||
        psql_as postgres -d postgres -c "CREATE ROLE $DB_USER LOGIN"
    psql_as postgres -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname = '$DB_NAME'" | grep -q 1 ||
        psql_as postgres -d postgres -c "CREATE DATABASE $DB_NAME OWNER $DB_USER"
    psql_as "$DB_USER" -d "$DB_NAME" -f src/App_Data/schema.sql
}

start_site() {
    stop_site
    dotnet build src/App.vbproj -nologo -v q
    sed -e "s|@RUN@|$RUN|g" -e "s|@ROOT@|$ROOT|g" -e "s|@SITE_PORT@|$SITE_PORT|g" -e "s|@FASTCGI_PORT@|$FASTCGI_PORT|g" \
        conf/nginx.conf >"$RUN/nginx.conf"
    nohup fastcgi-mono-server4 --applications=/:"$ROOT/src" --socket=tcp:127.0.0.1:"$FASTCGI_PORT" \
        >"$RUN/fastcgi.log" 2>&1 &
    echo $! >"$RUN/fastcgi.pid"
    nginx -c "$RUN/nginx.conf" -p "$RUN"
    for _ in $(seq 120); do
        curl -fs -o /dev/null "$URL/SignIn.axd" && return 0
        sleep 1
    done
    echo "the site did not answer at $URL; see $RUN/fastcgi.log" >&2
    return 1
}

stop_site() {
    if [ -f "$RUN/nginx.pid" ]; then nginx -c "$RUN/nginx.conf" -p "$RUN" -s stop 2>/dev/null || true; fi
    if [ -f "$RUN/fastcgi.pid" ]; then kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true; rm -f "$RUN/fastcgi.pid"; fi
}

stop() {
    stop_site
    if [ -s "$PG_DATA/PG_VERSION" ]; then as_postgres "$PG_BIN/pg_ctl" -D "$PG_DATA" -m fast stop >/dev/null 2>&1 || true; fi
}

case "${1:-}" in
start)
    start_db
    psql_as "$DB_USER" -d "$DB_NAME" -f stubs/seed.sql
    start_site
    echo "Open $URL/SignIn.axd?UserCode=U01&UserName=Asha%20Menon&HoCode=H01 (may edit closes)"
    echo "  or $URL/SignIn.axd?UserCode=U02&UserName=Ravi%20Kumar&HoCode=H01 (may not); stop with ./run.sh stop"
    ;;
test)
    trap stop EXIT
    start_db
    start_site
    SITE_URL=$URL dotnet test tests/CashClose.Tests.vbproj -nologo
    ;;
stop) stop ;;
*) sed -n '2,6p' "$0"; exit 2 ;;
esac
