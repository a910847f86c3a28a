#!/usr/bin/env bash
# Builds the site and starts it on this machine with the sample data: a PostgreSQL cluster of its
# own, Mono's FastCGI server and nginx, all on loopback. `./start.sh stop` stops what it started.
set -euo pipefail
cd "$(dirname "$0")"

# Settings. PG_PORT must match the connection string in src/web.config.
SITE_PORT=${SITE_PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
PG_PORT=${PG_PORT:-5433}
RUN_DIR=${RUN_DIR:-$PWD/.run}
# The cluster lies outside the work tree, where the postgres user can reach it.
PG_DIR=${PG_DIR:-/tmp/patient-visit-search-pg}
SITE_DIR=$PWD/src
PG_BIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)

# Runs a PostgreSQL command as the postgres user when this script runs as root.
as_postgres() {
    if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi
}

stop() {
    [ -f "$RUN_DIR/nginx.pid" ] && kill "$(cat "$RUN_DIR/nginx.pid")" 2>/dev/null || true
    [ -f "$RUN_DIR/fastcgi.pid" ] && kill "$(cat "$RUN_DIR/fastcgi.pid")" 2>/dev/null || true
    [ -f "$PG_DIR/postmaster.pid" ] && as_postgres "$PG_BIN/pg_ctl" -D "$PG_DIR" -m fast stop >/dev/null || true
    rm -f "$RUN_DIR/nginx.pid" "$RUN_DIR/fastcgi.pid"
}

if [ "${1:-}" = stop ]; then stop; exit 0; fi
stop

[ -d node_modules ] || npm ci --no-audit --no-fund
dotnet build src/App.vbproj -nologo -v:q
dotnet build stubs/SignIn/SignIn.vbproj -nologo -v:q

# A new cluster each start, loaded with the schema and the sample data.
mkdir -p "$RUN_DIR"
rm -rf "$PG_DIR"
mkdir "$PG_DIR"
[ "$(id -u)" = 0 ] && chown postgres "$PG_DIR"
as_postgres "$PG_BIN/initdb" -D "$PG_DIR" -U postgres -A trust >/dev/null
as_postgres "$PG_BIN/pg_ctl" -D "$PG_DIR" -l "$PG_DIR/server.log" -w \
    -o "-c listen_addresses=127.0.0.1 -c port=$PG_PORT -c unix_socket_directories=''" start >/dev/null
psql -q -h 127.0.0.1 -p "$PG_PORT" -U postgres -c "CREATE DATABASE opvisit"
psql -q -h 127.0.0.1 -p "$PG_PORT" -U postgres -d opvisit -v ON_ERROR_STOP=1 -f db/schema.sql -f db/sample-data.sql

nohup fastcgi-mono-server4 /applications=/:"$SITE_DIR" /socket=tcp:127.0.0.1:"$FASTCGI_PORT" \
    >"$RUN_DIR/fastcgi.log" 2>&1 &
echo $! >"$RUN_DIR/fastcgi.pid"

cat >"$RUN_DIR/nginx.conf" <<CONF
worker_processes 1;
pid $RUN_DIR/nginx.pid;
error_log $RUN_DIR/nginx-error.log;
events {}
http {
    access_log off;
    client_body_temp_path $RUN_DIR/nginx-body;
    fastcgi_temp_path $RUN_DIR/nginx-fastcgi;
    server {
        listen 127.0.0.1:$SITE_PORT;
        root $SITE_DIR;
        location / {
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
nginx -c "$RUN_DIR/nginx.conf"

# The first request compiles nothing but loads the site: wait until it answers.
for _ in $(seq 1 60); do
    curl -sf -o /dev/null "http://127.0.0.1:$SITE_PORT/Login.aspx" && break
    sleep 1
done
echo "The page: http://127.0.0.1:$SITE_PORT/OP/PatientWiseVisitSearch.aspx"
