#!/usr/bin/env bash
# Stand-in for the SQL Server that GarvaNor expects: starts a MariaDB server on this machine if none
# answers on the port of the settings file, creates the sa login with the settings' password and the
# databases that the start names (BDAnv_, BDOpe_, BDCnt_ + licence + year), and loads db/*.sql.
# Usage: stubs/startdb.sh [settings file] [extra year ...]
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
ini=${1:-$top/src/GarvaNor.ini}
shift || true
cfg() { grep -i "^$1=" "$ini" | head -1 | cut -d= -f2- | tr -d '\r'; }
srv=$(cfg Servidor); port=${srv#*,}; [ "$port" = "$srv" ] && port=3306
psw=$(cfg PasswordSql); lic=$(cfg Licencia); ano=$(cfg Ano)
dir=${GARVANOR_DBDIR:-/tmp/garvanor-mariadb-$port}
sock=$dir/mysqld.sock
sql() { mariadb --socket="$sock" -uroot "$@"; }
if ! mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1; then
  mkdir -p "$dir"
  [ -d "$dir/data/mysql" ] || mariadb-install-db --user=root --datadir="$dir/data" --auth-root-authentication-method=socket >/dev/null
  mariadbd --user=root --datadir="$dir/data" --socket="$sock" --port="$port" --bind-address=127.0.0.1 \
    --pid-file="$dir/mysqld.pid" --lower-case-table-names=1 --sql-mode="" --skip-log-bin \
    --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci >"$dir/mysqld.log" 2>&1 &
  for _ in $(seq 60); do mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1 && break; sleep 0.5; done
fi
sql -e "CREATE USER IF NOT EXISTS 'sa'@'%' IDENTIFIED BY '$psw'; CREATE USER IF NOT EXISTS 'sa'@'localhost' IDENTIFIED BY '$psw';
        GRANT ALL ON *.* TO 'sa'@'%'; GRANT ALL ON *.* TO 'sa'@'localhost'; FLUSH PRIVILEGES;"
for y in "$ano" "$@"; do
  for pair in Anv:anv Ope:ope Cnt:cnt; do
    db="BD${pair%%:*}_${lic}_$y"
    sql -e "CREATE DATABASE IF NOT EXISTS \`$db\`"
    sql "$db" < "$top/db/${pair##*:}.sql"
  done
done
echo "MariaDB ready on 127.0.0.1:$port ($dir)"
