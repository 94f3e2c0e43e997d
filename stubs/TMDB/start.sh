#!/bin/sh
# Starts the TMDB stand-in on 127.0.0.1:${NORMETO_TMDBPORT:-18765} (builds it if needed); its log is /tmp/normeto-tmdb.log.
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
PORT=${NORMETO_TMDBPORT:-18765}
EXE="$HERE/bin/Debug/net48/TMDBStandIn.exe"
[ -f "$EXE" ] || dotnet build "$HERE" -nodeReuse:false -v q >/dev/null
if [ -f /tmp/normeto-tmdb.pid ] && kill -0 "$(cat /tmp/normeto-tmdb.pid)" 2>/dev/null; then exit 0; fi
nohup mono "$EXE" "$PORT" >/tmp/normeto-tmdb.log 2>&1 &
echo $! >/tmp/normeto-tmdb.pid
i=0; while [ $i -lt 50 ] && ! grep -q "Listening" /tmp/normeto-tmdb.log; do sleep 0.2; i=$((i+1)); done
grep -q "Listening" /tmp/normeto-tmdb.log || { cat /tmp/normeto-tmdb.log >&2; exit 1; }
