#!/bin/sh
# Stand-in for the SQL Server the program can use (SQLOLEDB connections go to MariaDB through
# stubs/OleDb.vb). Initialises and starts a private MariaDB instance on 127.0.0.1, creates the
# database and user and loads schema.sql. Run again, it only makes sure of database, user and tables.
#   MARIADB_DIR   data folder      (default /tmp/weldavex-mariadb)
#   MARIADB_PORT  TCP port         (default 3307)
# Program settings (SQL Server): server 127.0.0.1,<port>; database filecheck; user filecheck;
# password filecheck.
set -e
DIR=${MARIADB_DIR:-/tmp/weldavex-mariadb}
PORT=${MARIADB_PORT:-3307}
HERE=$(cd "$(dirname "$0")" && pwd)
ME=$(id -un)
SOCK="$DIR/mariadb.sock"
client() { mariadb --no-defaults --protocol=socket --socket="$SOCK" -u"$ME" "$@"; }

if ! client -e 'SELECT 1' >/dev/null 2>&1; then
    mkdir -p "$DIR"
    if [ ! -d "$DIR/data/mysql" ]; then
        mariadb-install-db --no-defaults --user="$ME" --datadir="$DIR/data" \
            --lower-case-table-names=1 >"$DIR/install.log" 2>&1
    fi
    # text compares case-insensitively and values convert loosely (no strict mode), as on SQL Server
    setsid mariadbd --no-defaults --user="$ME" --datadir="$DIR/data" --socket="$SOCK" \
        --pid-file="$DIR/mariadb.pid" --log-error="$DIR/error.log" \
        --bind-address=127.0.0.1 --port="$PORT" --lower-case-table-names=1 \
        --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
        --sql-mode=NO_ENGINE_SUBSTITUTION \
        </dev/null >/dev/null 2>&1 &
    i=0
    until client -e 'SELECT 1' >/dev/null 2>&1; do
        i=$((i + 1))
        if [ $i -gt 60 ]; then
            echo "MariaDB did not start, see $DIR/error.log" >&2
            tail -20 "$DIR/error.log" >&2
            exit 1
        fi
        sleep 1
    done
fi

client <<'SQL'
CREATE DATABASE IF NOT EXISTS filecheck CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS 'filecheck'@'127.0.0.1' IDENTIFIED BY 'filecheck';
CREATE USER IF NOT EXISTS 'filecheck'@'localhost' IDENTIFIED BY 'filecheck';
GRANT ALL PRIVILEGES ON filecheck.* TO 'filecheck'@'127.0.0.1';
GRANT ALL PRIVILEGES ON filecheck.* TO 'filecheck'@'localhost';
SQL
client filecheck <"$HERE/schema.sql"
echo "MariaDB on 127.0.0.1:$PORT, database filecheck, user filecheck / filecheck"
