#!/usr/bin/env bash
# Starts the local MariaDB that stands in for SQL Server (127.0.0.1, data folder <repo>/.db), creates
# the database account and loads every KeepDB/db/*.sql in name order. Idempotent: when a server
# already answers on the port, it only (re)loads the scripts.
# Settings (the same the data layer reads): ES_DB_SERVER (127.0.0.1), ES_DB_PORT (3306),
# ES_DB_USER (es), ES_DB_PASSWORD (es).
set -euo pipefail
export PATH="$PATH:/usr/sbin:/sbin"
here="$(cd "$(dirname "$0")" && pwd)"
repo="$(cd "$here/../.." && pwd)"
host="${ES_DB_SERVER:-127.0.0.1}"
port="${ES_DB_PORT:-3306}"
user="${ES_DB_USER:-es}"
pwd="${ES_DB_PASSWORD:-es}"
data="$repo/.db"
sock="$data/mariadbd.sock"

client() { mariadb --protocol=tcp --default-character-set=utf8mb4 -h "$host" -P "$port" -u "$user" -p"$pwd" "$@"; }

if ! client -e 'select 1' >/dev/null 2>&1; then
  runas=()
  [ "$(id -u)" = 0 ] && runas=(--user=root)
  if [ ! -d "$data/mysql" ]; then
    mkdir -p "$data"
    mariadb-install-db "${runas[@]}" --datadir="$data" --auth-root-authentication-method=normal \
      --lower-case-table-names=1 --skip-test-db >"$data/install.log" 2>&1
  fi
  setsid mariadbd "${runas[@]}" --datadir="$data" --socket="$sock" --pid-file="$data/mariadbd.pid" \
    --bind-address=127.0.0.1 --port="$port" --lower-case-table-names=1 \
    --sql-mode=MSSQL,NO_BACKSLASH_ESCAPES --character-set-server=utf8mb4 \
    --log-error="$data/error.log" </dev/null >/dev/null 2>&1 &
  for i in $(seq 1 60); do
    mariadb-admin --socket="$sock" -u root ping >/dev/null 2>&1 && break
    sleep 1
  done
  mariadb --socket="$sock" -u root <<SQL
create user if not exists '$user'@'localhost' identified by '$pwd';
create user if not exists '$user'@'127.0.0.1' identified by '$pwd';
create user if not exists '$user'@'%' identified by '$pwd';
grant all on *.* to '$user'@'localhost' with grant option;
grant all on *.* to '$user'@'127.0.0.1' with grant option;
grant all on *.* to '$user'@'%' with grant option;
SQL
fi
for f in $(ls "$here"/*.sql | sort); do
  client < "$f"
done
echo "MariaDB on $host:$port: loaded $(ls "$here"/*.sql | wc -l) script(s)"
