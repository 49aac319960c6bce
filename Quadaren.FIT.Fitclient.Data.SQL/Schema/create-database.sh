#!/bin/bash
# Starts the local PostgreSQL cluster if it is down and makes the database $1 (default fitclient)
# for the role fitclient (password fitclient), loading fitclient.sql into it when it is new.
# With --recreate as $2 the database is dropped first.
set -euo pipefail
HERE="$(cd "$(dirname "$0")" && pwd)"
DATABASE="${1:-fitclient}"
as_postgres() { if [ "$(id -u)" = "0" ]; then runuser -u postgres -- "$@"; else sudo -u postgres "$@"; fi; }

if ! pg_isready -q -h 127.0.0.1; then
    if [ "$(id -u)" = "0" ]; then service postgresql start; else sudo service postgresql start; fi
    for i in $(seq 1 30); do pg_isready -q -h 127.0.0.1 && break; sleep 1; done
fi
if [ -z "$(as_postgres psql -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'fitclient'")" ]; then
    as_postgres psql -qc "CREATE ROLE fitclient LOGIN PASSWORD 'fitclient'"
fi
if [ "${2:-}" = "--recreate" ]; then
    as_postgres dropdb --if-exists "$DATABASE"
fi
if [ -z "$(as_postgres psql -tAc "SELECT 1 FROM pg_database WHERE datname = '$DATABASE'")" ]; then
    as_postgres createdb -O fitclient "$DATABASE"
    PGPASSWORD=fitclient psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U fitclient -d "$DATABASE" -f "$HERE/fitclient.sql"
fi
