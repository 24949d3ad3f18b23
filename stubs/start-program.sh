#!/usr/bin/env bash
# Starts the program on this machine with its stand-ins: MariaDB with the central-server stand-in and
# the hosts entry (start-services.sh), the Discogs stand-in on 127.0.0.1:8765, then the program under
# Mono (under xvfb-run when there is no display), with stubs/dos (cmd.exe, mysql.exe, mysqldump.exe) on PATH,
# under the Dutch culture of its users (dates are kept as dd-MM-yyyy text).
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
bash "$here/start-services.sh"
eval "$(bash "$here/discogs/start-discogs.sh" 8765)"
dotnet build "$here/../002_MuziekDatabase/src/MuziekDatabase.vbproj" -nologo -v q
export PATH="$here/dos:$PATH" LANG=nl_NL.UTF-8
exe="$here/../002_MuziekDatabase/src/bin/Debug/net48/MuziekDatabase.exe"
if [ -n "${DISPLAY:-}" ]; then MONO_IOMAP=all mono "$exe" "$@"; else MONO_IOMAP=all xvfb-run -a mono "$exe" "$@"; fi
