#!/usr/bin/env bash
# Stand-in company database: starts PostgreSQL on 127.0.0.1 and creates the company database with
# the SAP tables of stubs/db/sap_schema.sql (the add-on's own @LORLEZA_* tables are made by its
# version steps, not here). Settings: COMPANY_DB_PORT, COMPANY_DB_NAME, COMPANY_DB_DATA.
# With --reset the company database is dropped and made again.
set -euo pipefail
HERE="$(cd "$(dirname "$0")" && pwd)"
PORT="${COMPANY_DB_PORT:-5433}"
NAME="${COMPANY_DB_NAME:-SBO_COMPANY}"
DATA="${COMPANY_DB_DATA:-/tmp/norritec-company-db}"
PGBIN="$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)"
RUN=()
if [ "$(id -u)" = 0 ]; then RUN=(runuser -u postgres --); fi

if [ ! -f "$DATA/PG_VERSION" ]; then
  mkdir -p "$DATA"
  [ "$(id -u)" = 0 ] && chown postgres "$DATA"
  "${RUN[@]}" "$PGBIN/initdb" -D "$DATA" -A trust -U postgres -E UTF8 --locale=C.UTF-8 >/dev/null
fi
if ! "${RUN[@]}" "$PGBIN/pg_ctl" -D "$DATA" status >/dev/null 2>&1; then
  "${RUN[@]}" "$PGBIN/pg_ctl" -D "$DATA" -l "$DATA/server.log" -w \
    -o "-p $PORT -k /tmp -c listen_addresses=127.0.0.1 -c max_connections=300" start >/dev/null
fi
PSQL=(psql -h 127.0.0.1 -p "$PORT" -U postgres -v ON_ERROR_STOP=1 -q)
if [ "${1:-}" = "--reset" ]; then
  "${PSQL[@]}" -d postgres -c "DROP DATABASE IF EXISTS \"$NAME\" WITH (FORCE)"
fi
if [ -z "$("${PSQL[@]}" -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname = '$NAME'")" ]; then
  "${PSQL[@]}" -d postgres -c "CREATE DATABASE \"$NAME\""
  "${PSQL[@]}" -d "$NAME" -f "$HERE/sap_schema.sql"
  if [ -f "$HERE/sap_schema.queries.sql" ]; then "${PSQL[@]}" -d "$NAME" -f "$HERE/sap_schema.queries.sql"; fi
fi
echo "company database $NAME on 127.0.0.1:$PORT"
