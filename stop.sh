#!/bin/bash
# Stops what ./start.sh started.
cd "$(dirname "$0")"
RUN=$PWD/.run
[ -f "$RUN/nginx/nginx.pid" ] && kill "$(cat "$RUN/nginx/nginx.pid")"
if [ -f "$RUN/fastcgi.pid" ]; then kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null; rm -f "$RUN/fastcgi.pid"; fi
PGBIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
if [ -f "$RUN/pg/postmaster.pid" ]; then
  if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$PGBIN/pg_ctl" -D "$RUN/pg" -m fast -w stop >/dev/null
  else "$PGBIN/pg_ctl" -D "$RUN/pg" -m fast -w stop >/dev/null; fi
fi
