#!/bin/sh
# Stops the SQL Server stand-in and its PostgreSQL cluster (started by start.sh); the data stays in $NORMETO_PGDIR.
HERE=$(cd "$(dirname "$0")" && pwd)
. "$HERE/env.sh"
if [ -f "$NORMETO_PGDIR/standin.pid" ]; then
  PID=$(cat "$NORMETO_PGDIR/standin.pid"); kill "$PID" 2>/dev/null
  i=0; while [ $i -lt 25 ] && kill -0 "$PID" 2>/dev/null; do sleep 0.2; i=$((i+1)); done
  rm -f "$NORMETO_PGDIR/standin.pid"
fi
[ -f "$NORMETO_PGDIR/data/PG_VERSION" ] && as_pg "$PGBIN/pg_ctl" -D "$NORMETO_PGDIR/data" -m fast -w stop >/dev/null 2>&1
exit 0
