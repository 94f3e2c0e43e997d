#!/bin/sh
# Nothing runs in the background: the program starts the player itself. This only builds it when missing.
HERE=$(cd "$(dirname "$0")" && pwd)
[ -f "$HERE/bin/Debug/net48/MediaPlayerStandIn.exe" ] || dotnet build "$HERE" -nodeReuse:false -v q >/dev/null
