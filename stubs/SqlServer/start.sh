#!/bin/sh
# Starts PostgreSQL (a private cluster, made on first use) and the SQL Server stand-in on 127.0.0.1:$NORMETO_SQLPORT (1433).
# Needs postgresql-15, mono (mono-devel) and the .NET SDK (it builds the stand-in when bin/ lacks it).
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
. "$HERE/env.sh"
if [ ! -f "$NORMETO_PGDIR/data/PG_VERSION" ]; then
  mkdir -p "$NORMETO_PGDIR/data"
  [ "$(id -u)" = 0 ] && chown -R postgres "$NORMETO_PGDIR"
  as_pg "$PGBIN/initdb" -D "$NORMETO_PGDIR/data" -U postgres -E UTF8 --locale=C.UTF-8 \
    --auth-local=trust --auth-host=scram-sha-256 >"$NORMETO_PGDIR/initdb.log"
fi
if ! as_pg "$PGBIN/pg_ctl" -D "$NORMETO_PGDIR/data" status >/dev/null 2>&1; then
  as_pg "$PGBIN/pg_ctl" -D "$NORMETO_PGDIR/data" -l "$NORMETO_PGDIR/postgres.log" -w \
    -o "-p $NORMETO_PGPORT -k $NORMETO_PGDIR -c listen_addresses=127.0.0.1 -c datestyle='iso, mdy'" start >/dev/null
fi
EXE="$HERE/bin/Debug/net48/SqlServerStandIn.exe"
[ -f "$EXE" ] || dotnet build "$HERE" -nodeReuse:false -v q >/dev/null
if [ -f "$NORMETO_PGDIR/standin.pid" ] && grep -q SqlServerStandIn "/proc/$(cat "$NORMETO_PGDIR/standin.pid")/cmdline" 2>/dev/null; then exit 0; fi
LOG="$NORMETO_PGDIR/standin.log"; touch "$LOG"; N=$(grep -c "Listening" "$LOG" || true)
nohup mono "$EXE" "$NORMETO_SQLPORT" "Host=127.0.0.1;Port=$NORMETO_PGPORT" >>"$LOG" 2>&1 &
echo $! >"$NORMETO_PGDIR/standin.pid"
# wait until it listens (the log is appended to, so count the "Listening" lines)
i=0; while [ $i -lt 50 ] && [ "$(grep -c "Listening" "$LOG")" = "$N" ]; do sleep 0.2; i=$((i+1)); done
[ "$(grep -c "Listening" "$LOG")" != "$N" ] || { tail -20 "$LOG" >&2; exit 1; }
