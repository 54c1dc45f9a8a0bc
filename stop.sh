#!/bin/bash
# Stops what ./start.sh started.
cd "$(dirname "$0")"
RUN=$PWD/.run
PGBIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
if [ -f "$RUN/pg/postmaster.pid" ]; then
  if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$PGBIN/pg_ctl" -D "$RUN/pg" -m fast -w stop >/dev/null
  else "$PGBIN/pg_ctl" -D "$RUN/pg" -m fast -w stop >/dev/null; fi
fi
