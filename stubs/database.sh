#!/usr/bin/env bash
# Stand-in for the company's SQL Server: starts MariaDB on this machine (127.0.0.1, port 3306, its
# data in mariadb-data/ at the project's root, lower_case_table_names=1, as root), creates the
# database and the user named in the Config.ini it is given, and loads src/KiemTraSolieu.sql.
# A server of its own that is already up is reused.
#
#   stubs/database.sh CONFIG_INI [DATA_SQL ...]
#
# Without data files the schema is loaded only into a new database; with them the database is made
# anew from the schema and those files.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
config=$1
shift
data=$root/mariadb-data
sock=$data/mariadb.sock

setting() { sed -n "s/^$1=//Ip" "$config" | tr -d '\r' | tail -n 1; }
quoted() { local s=${1//\\/\\\\}; s=${s//\'/\\\'}; printf "'%s'" "$s"; }
up() { mariadb-admin --no-defaults --socket="$sock" -uroot ping >/dev/null 2>&1; }
sql() { mariadb --no-defaults --socket="$sock" -uroot --default-character-set=utf8mb4 "$@"; }

if ! up; then
    if [ ! -d "$data/mysql" ]; then
        mkdir -p "$data"
        mariadb-install-db --no-defaults --user=root --datadir="$data" --lower-case-table-names=1 >"$data/install.log" 2>&1 ||
            { cat "$data/install.log"; exit 1; }
    fi
    setsid mariadbd --no-defaults --user=root --datadir="$data" --socket="$sock" --port=3306 \
        --bind-address=127.0.0.1 --skip-name-resolve --lower-case-table-names=1 \
        --log-error="$data/error.log" </dev/null >/dev/null 2>&1 &
    for _ in $(seq 60); do
        up && break
        sleep 0.5
    done
    up || { cat "$data/error.log"; exit 1; }
fi

db=$(setting DATABASE)
user=$(quoted "$(setting UID)")@"'%'"
if [ $# -gt 0 ]; then
    sql -e "DROP DATABASE IF EXISTS \`$db\`"
fi
sql -e "CREATE DATABASE IF NOT EXISTS \`$db\` CHARACTER SET utf8mb4;
        CREATE OR REPLACE USER $user IDENTIFIED BY $(quoted "$(setting PWD)");
        GRANT ALL ON \`$db\`.* TO $user;"
if [ "$(sql -N -e "SELECT count(*) FROM information_schema.tables WHERE table_schema=$(quoted "$db")")" = 0 ]; then
    cat "$root/src/KiemTraSolieu.sql" "$@" | sql "$db"
fi
