#!/usr/bin/env bash
# Builds and starts the Discogs stand-in (DiscogsServer, see DiscogsServer.vb) on 127.0.0.1:<port>
# in the background (pid in /tmp/discogs-stand-in.pid, log in /tmp/discogs-stand-in.log) and prints
# the line that points the program at it: the program reads MUZIEKDATABASE_DISCOGS_API_URL, when
# set, in place of its setting discogs_api_url. Use: eval "$(stubs/discogs/start-discogs.sh 8765)"
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
port=${1:-8765}
dotnet build "$here/DiscogsServer.vbproj" -nologo -v q >/dev/null
nohup mono "$here/bin/Debug/net48/DiscogsServer.exe" "$port" >/tmp/discogs-stand-in.log 2>&1 &
echo $! >/tmp/discogs-stand-in.pid
for i in $(seq 1 50); do grep -q "listening" /tmp/discogs-stand-in.log 2>/dev/null && break; sleep 0.2; done
grep -q "listening" /tmp/discogs-stand-in.log
echo "export MUZIEKDATABASE_DISCOGS_API_URL=http://127.0.0.1:$port"
