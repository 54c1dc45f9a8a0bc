#!/bin/bash
# Builds the site and serves the page on 127.0.0.1:8080: PostgreSQL on 127.0.0.1:5433 with a new
# database "cas" loaded from db/schema.sql and db/seed.sql, fastcgi-mono-server4 on 127.0.0.1:9000,
# nginx in front of it. Everything it starts keeps its files under .run/; ./stop.sh stops it.
set -euo pipefail
cd "$(dirname "$0")"
RUN=$PWD/.run
PGPORT=5433 FCGIPORT=9000 WEBPORT=8080
PGBIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
./stop.sh 2>/dev/null || true
rm -rf "$RUN" && mkdir -p "$RUN/pg" "$RUN/nginx"
dotnet build src/App.vbproj -nologo -v:q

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

export MONO_IOMAP=all
nohup fastcgi-mono-server4 --applications=/:"$PWD/src" --socket=tcp:127.0.0.1:$FCGIPORT \
  --logfile="$RUN/fastcgi.log" --loglevels=Standard >"$RUN/fastcgi.out" 2>&1 &
echo $! >"$RUN/fastcgi.pid"
sed -e "s|@RUN@|$RUN|g" -e "s|@SITE@|$PWD/src|g" -e "s|@WEBPORT@|$WEBPORT|g" -e "s|@FCGIPORT@|$FCGIPORT|g" \
  nginx.conf >"$RUN/nginx.conf"
nginx -c "$RUN/nginx.conf" -p "$RUN/nginx" -e "$RUN/nginx/error.log"
# The first request compiles nothing, but Mono's server takes a few seconds to take it.
for i in $(seq 60); do
  curl -sf -o /dev/null "http://127.0.0.1:$WEBPORT/EMR/MandatoryPageParameterSetting.aspx" && break
  sleep 1
done
echo "The page: http://127.0.0.1:$WEBPORT/EMR/MandatoryPageParameterSetting.aspx"
