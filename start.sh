#!/bin/bash
# Starts PostgreSQL on 127.0.0.1:5433 with a new database "cas" loaded from db/schema.sql and
# db/seed.sql. Everything it starts keeps its files under .run/; ./stop.sh stops it.
set -euo pipefail
cd "$(dirname "$0")"
RUN=$PWD/.run
PGPORT=5433
PGBIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
./stop.sh 2>/dev/null || true
rm -rf "$RUN" && mkdir -p "$RUN/pg"

# PostgreSQL refuses to run as root: then it runs as the user postgres.
as_pg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }
[ "$(id -u)" = 0 ] && chown postgres "$RUN/pg"
as_pg "$PGBIN/initdb" -D "$RUN/pg" -U postgres --auth=trust >"$RUN/initdb.log"
as_pg "$PGBIN/pg_ctl" -D "$RUN/pg" -l "$RUN/pg/server.log" -w \
  -o "-p $PGPORT -k $RUN/pg -c listen_addresses=127.0.0.1" start >/dev/null
psql() { command psql -h 127.0.0.1 -p $PGPORT -U postgres -v ON_ERROR_STOP=1 -q "$@"; }
psql -d postgres -c "CREATE DATABASE cas"
psql -d cas -f db/schema.sql -f db/seed.sql >/dev/null
echo "PostgreSQL: 127.0.0.1:$PGPORT, database cas"
