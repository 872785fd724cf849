#!/bin/sh
# Starts this project's PostgreSQL cluster (the stand-in for the original database server) on
# localhost:55432 and creates the database h7832rs with schema and sample data. Safe to run twice.
# ./db/start.sh --reset drops and reloads the database.
set -e
DB_DIR=$(cd "$(dirname "$0")" && pwd)
PGBIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
PGDATA=${H7832RS_PGDATA:-/var/tmp/h7832rs-pgdata}
PORT=55432
as_pg() { if [ "$(id -u)" = 0 ]; then su postgres -s /bin/sh -c "$*"; else sh -c "$*"; fi; }

if [ ! -f "$PGDATA/PG_VERSION" ]; then
  mkdir -p "$PGDATA"
  [ "$(id -u)" = 0 ] && chown postgres "$PGDATA"
  as_pg "'$PGBIN/initdb' -D '$PGDATA' -A trust -E UTF8 --locale=C.UTF-8 -U postgres" >/dev/null
fi
if ! as_pg "'$PGBIN/pg_ctl' -D '$PGDATA' status" >/dev/null 2>&1; then
  as_pg "'$PGBIN/pg_ctl' -D '$PGDATA' -o \"-p $PORT -k /tmp -c listen_addresses=localhost\" -l '$PGDATA/server.log' -w start" >/dev/null
fi
PSQL="psql -h localhost -p $PORT -U postgres -v ON_ERROR_STOP=1 -q"
if [ "$1" = "--reset" ]; then
  $PSQL -d postgres -c "DROP DATABASE IF EXISTS h7832rs"
fi
if [ -z "$($PSQL -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname = 'h7832rs'")" ]; then
  $PSQL -d postgres -c "CREATE DATABASE h7832rs"
  $PSQL -d h7832rs -f "$DB_DIR/schema.sql"
  $PSQL -d h7832rs -f "$DB_DIR/data.sql"
fi
