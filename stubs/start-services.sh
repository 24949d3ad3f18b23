#!/usr/bin/env bash
# Starts what the program talks to on this machine: MariaDB (the local music databases and the
# stand-in for the central accounts/news server, loaded from stubs/central-server.sql) and the
# hosts entry that points the code's server name at this machine.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
service mariadb start >/dev/null 2>&1 || service mysql start >/dev/null 2>&1 || true
for i in $(seq 1 30); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
grep -q "db-server.example" /etc/hosts || echo "127.0.0.1 db-server.example" >> /etc/hosts
if [ -f "$here/central-server.sql" ]; then mysql < "$here/central-server.sql"; fi
