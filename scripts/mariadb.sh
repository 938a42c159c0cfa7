#!/usr/bin/env bash
# Starts a MariaDB server of the project's own on loopback, with the schemas of db/ and stubs/
# loaded, or stops it.   mariadb.sh start DATADIR PORT  |  mariadb.sh stop DATADIR
set -euo pipefail
root="$(cd "$(dirname "$0")/.." && pwd)"
cmd="$1"; datadir="$2"; port="${3:-3306}"
sock="$datadir/mysqld.sock"
case "$cmd" in
start)
  if [ ! -d "$datadir/mysql" ]; then
    mkdir -p "$datadir"
    mariadb-install-db --no-defaults --datadir="$datadir" --auth-root-authentication-method=normal \
      --lower-case-table-names=1 --user="$(id -un)" > "$datadir/install.log" 2>&1
    fresh=1
  fi
  mariadbd --no-defaults --datadir="$datadir" --socket="$sock" --port="$port" --bind-address=127.0.0.1 \
    --lower-case-table-names=1 --sql-mode=NO_ENGINE_SUBSTITUTION --character-set-server=utf8mb4 \
    --pid-file="$datadir/mysqld.pid" --user="$(id -un)" > "$datadir/server.log" 2>&1 &
  for _ in $(seq 60); do
    mariadb-admin --no-defaults --socket="$sock" -uroot ping > /dev/null 2>&1 && break
    sleep 0.5
  done
  if ! mariadb-admin --no-defaults --socket="$sock" -uroot ping > /dev/null 2>&1; then
    tail -5 "$datadir/server.log" >&2
    exit 1
  fi
  if [ "${fresh:-0}" = 1 ]; then
    mariadb --no-defaults --socket="$sock" -uroot <<SQL
CREATE USER IF NOT EXISTS 'ctb'@'127.0.0.1' IDENTIFIED BY 'ctb';
GRANT ALL PRIVILEGES ON *.* TO 'ctb'@'127.0.0.1' WITH GRANT OPTION;
SQL
    for f in "$root"/db/schema.sql "$root"/stubs/*.sql "$root"/db/seed.sql; do
      [ -f "$f" ] && mariadb --no-defaults --socket="$sock" -uroot < "$f"
    done
  fi
  ;;
stop)
  mariadb-admin --no-defaults --socket="$sock" -uroot shutdown > /dev/null 2>&1 || true
  ;;
esac
