#!/bin/sh
# Stops the TMDB stand-in that start.sh started.
[ -f /tmp/normeto-tmdb.pid ] && kill "$(cat /tmp/normeto-tmdb.pid)" 2>/dev/null
rm -f /tmp/normeto-tmdb.pid
