#!/usr/bin/env bash
# The blood bag selection page on this machine.
#   ./run.sh start   installs what is missing, builds, serves the page until stopped (Ctrl+C)
#   ./run.sh test    the same, then runs the tests against the started site and stops it all
# Settings: PORT (nginx, 8080), FASTCGI_PORT (9000), STATE (logs and pid files, /tmp/bloodbank).
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
STATE=${STATE:-/tmp/bloodbank}
PACKAGES="curl mono-complete mono-fastcgi-server4 nginx-light postgresql libjs-jquery libjs-jquery-datatables"
PIDS=()
PG_STARTED=

install_missing() {
    local missing=() p
    for p in $PACKAGES; do
        dpkg -s "$p" >/dev/null 2>&1 || missing+=("$p")
    done
    if [ ${#missing[@]} -gt 0 ]; then
        apt-get update
        DEBIAN_FRONTEND=noninteractive apt-get install -y "${missing[@]}"
    fi
}

# PostgreSQL's cluster, and a fresh database with the project's schema (src/web.config's settings).
start_database() {
    local version
    version=$(ls /etc/postgresql | sort -V | tail -n 1)
    if ! pg_ctlcluster "$version" main status >/dev/null 2>&1; then
        pg_ctlcluster "$version" main start
        PG_STARTED=$version
    fi
    su postgres -c "psql -q -v ON_ERROR_STOP=1" <<'SQL'
DROP DATABASE IF EXISTS bloodbank WITH (FORCE);
DO $$ BEGIN
    IF NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'bloodbank') THEN
        CREATE ROLE bloodbank LOGIN PASSWORD 'bloodbank';
    END IF;
END $$;
CREATE DATABASE bloodbank OWNER bloodbank;
SQL
    PGPASSWORD=bloodbank psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U bloodbank -d bloodbank -f src/App_Data/BloodBank.sql
}

start_site() {
    mkdir -p "$STATE"
    sed -e "s|@PORT@|$PORT|g; s|@FASTCGI_PORT@|$FASTCGI_PORT|g; s|@ROOT@|$ROOT|g; s|@STATE@|$STATE|g" \
        nginx.conf > "$STATE/nginx.conf"
    fastcgi-mono-server4 --applications=/:"$ROOT/src" --socket=tcp:127.0.0.1:"$FASTCGI_PORT" \
        > "$STATE/fastcgi.log" 2>&1 &
    PIDS+=($!)
    nginx -c "$STATE/nginx.conf" -p "$STATE" &
    PIDS+=($!)
    local i
    for i in $(seq 1 60); do
        curl -sf -o /dev/null "$URL" && return 0
        sleep 1
    done
    echo "The site did not answer at $URL; see $STATE/fastcgi.log" >&2
    return 1
}

stop_all() {
    local pid
    for pid in "${PIDS[@]}"; do kill "$pid" 2>/dev/null || true; done
    wait 2>/dev/null || true
    if [ -n "$PG_STARTED" ]; then pg_ctlcluster "$PG_STARTED" main stop || true; fi
}

URL="http://127.0.0.1:$PORT/BloodBank/BloodBagSelectionForSeperation.aspx"
case "${1:-}" in
    start|test) ;;
    *) echo "usage: $0 start|test" >&2; exit 2 ;;
esac
install_missing
dotnet build src/App.vbproj
trap stop_all EXIT
trap 'exit 130' INT TERM
start_database
start_site
if [ "$1" = start ]; then
    echo "The page: $URL"
    wait
else
    SITE_URL=$URL dotnet test tests/Tests.vbproj
fi
