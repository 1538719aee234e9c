#!/usr/bin/env bash
# Starts, loads or stops the MariaDB server that stands in for the Access/Jet database.
# Settings (port, data folder, database, user) come from runtime/conf/IT2DBConf.xml, or from the
# file named by AE_DB_CONF.  Usage: scripts/db.sh start|load|reset|stop
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
conf=${AE_DB_CONF:-$top/runtime/conf/IT2DBConf.xml}
get() { sed -n "s:.*<$1>\(.*\)</$1>.*:\1:p" "$conf" | head -1; }
port=$(get PORT); data=$(get DATADIR); db=$(get DATABASE); user=$(get USER); pass=$(get PASSWORD)
sock="$data/mysqld.sock"
# the schema files are UTF-8: without this the client takes the locale's charset (latin1 where LANG names a locale that is not installed)
sql() { mariadb --protocol=socket -S "$sock" -uroot --default-character-set=utf8mb4 "$@"; }
case "$1" in
start)
  if ! sql -e 'select 1' >/dev/null 2>&1; then
    if [ ! -d "$data/mysql" ]; then
      mkdir -p "$data"
      mariadb-install-db --datadir="$data" --user=root --auth-root-authentication-method=normal >/dev/null
    fi
    (mariadbd --no-defaults --datadir="$data" --socket="$sock" --port="$port" --bind-address=127.0.0.1 \
      --lower-case-table-names=1 --max-connections=1000 --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
      --user=root --pid-file="$data/mysqld.pid" --log-error="$data/error.log" >/dev/null 2>&1 &)
    for i in $(seq 1 60); do sql -e 'select 1' >/dev/null 2>&1 && break; sleep 0.5; done
  fi
  "$0" load ;;
load)
  sql -e "CREATE DATABASE IF NOT EXISTS \`$db\` CHARACTER SET utf8mb4;
          CREATE USER IF NOT EXISTS '$user'@'127.0.0.1' IDENTIFIED BY '$pass';
          CREATE USER IF NOT EXISTS '$user'@'localhost' IDENTIFIED BY '$pass';
          GRANT ALL ON \`$db\`.* TO '$user'@'127.0.0.1'; GRANT ALL ON \`$db\`.* TO '$user'@'localhost';
          SET GLOBAL log_bin_trust_function_creators = 1;"
  for f in "$top"/db/schema/*.sql; do [ -e "$f" ] && sql "$db" < "$f"; done ;;
reset)
  sql -e "DROP DATABASE IF EXISTS \`$db\`"; "$0" load ;;
stop)
  [ -f "$data/mysqld.pid" ] && kill "$(cat "$data/mysqld.pid")" 2>/dev/null || true ;;
*) echo "usage: $0 start|load|reset|stop"; exit 2 ;;
esac
