#!/usr/bin/env bash
# SQL Server stand-in: start script. Starts the local MariaDB server, creates `master` with its
# sysdatabases view, registers the ODBC data source "(local)" and creates and loads the database
# "myGrid Solution - Demo Application" from database/schema.sql when it does not exist. Sessions
# read committed data, as SQL Server's do by default.
# Safe to run again. Run as root (or as a user with sudo).
set -euo pipefail

ROOT="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)"
SCHEMA="$ROOT/database/schema.sql"
DEMO_DB="myGrid Solution - Demo Application"
DSN="(local)"
SOCKET=/run/mysqld/mysqld.sock

SUDO=""
if [ "$(id -u)" -ne 0 ]; then SUDO="sudo"; fi
sql() { $SUDO mariadb --protocol=socket -uroot "$@"; }

# The server.
if ! sql -e 'SELECT 1' >/dev/null 2>&1; then
    $SUDO install -d -o mysql -g mysql /run/mysqld
    if [ ! -d /var/lib/mysql/mysql ]; then
        $SUDO mariadb-install-db --user=mysql --datadir=/var/lib/mysql >/dev/null
    fi
    if ! $SUDO service mariadb start >/dev/null 2>&1; then
        $SUDO sh -c 'nohup mysqld_safe --user=mysql >/var/log/mysqld_safe.log 2>&1 &'
    fi
    for _ in $(seq 1 60); do
        sql -e 'SELECT 1' >/dev/null 2>&1 && break
        sleep 1
    done
    sql -e 'SELECT 1' >/dev/null || { echo "MariaDB did not start" >&2; exit 1; }
fi

# master: only the view that lists the databases, as SQL Server's sysdatabases does; like
# SQL Server's, every login may read it.
sql -e "CREATE DATABASE IF NOT EXISTS master;
CREATE OR REPLACE VIEW master.sysdatabases AS SELECT schema_name AS name FROM information_schema.schemata;
GRANT SELECT ON master.* TO PUBLIC;"

# The ODBC driver and the system data source "(local)".
DRIVER="MariaDB Unicode"
if ! odbcinst -q -d -n "$DRIVER" >/dev/null 2>&1; then
    LIB="$(ls /usr/lib/*/odbc/libmaodbc.so 2>/dev/null | head -n 1)"
    [ -n "$LIB" ] || { echo "libmaodbc.so not found: install odbc-mariadb" >&2; exit 1; }
    TMP="$(mktemp)"
    printf '[%s]\nDescription=MariaDB Connector/ODBC(Unicode)\nDriver=%s\nThreading=0\n' "$DRIVER" "$LIB" >"$TMP"
    $SUDO odbcinst -i -d -f "$TMP" >/dev/null
    rm -f "$TMP"
fi
TMP="$(mktemp)"
printf '[%s]\nDescription=SQL Server stand-in (local MariaDB)\nDriver=%s\nSERVER=localhost\nSOCKET=%s\nDATABASE=master\nOPTION=2\nINITSTMT=SET SESSION TRANSACTION ISOLATION LEVEL READ COMMITTED\n' \
    "$DSN" "$DRIVER" "$SOCKET" >"$TMP"
$SUDO odbcinst -u -s -l -n "$DSN" >/dev/null 2>&1 || true
$SUDO odbcinst -i -s -l -f "$TMP" >/dev/null
rm -f "$TMP"

# Accounts: root signs in through unix_socket; any other OS user gets one of its own.
for U in "$(id -un)" "${SUDO_USER:-}"; do
    if [ -n "$U" ] && [ "$U" != root ]; then
        sql -e "CREATE USER IF NOT EXISTS '$U'@'localhost' IDENTIFIED VIA unix_socket;
GRANT ALL PRIVILEGES ON *.* TO '$U'@'localhost';"
    fi
done

# The demo database, created and loaded only when it does not exist.
if [ -z "$(sql -N -e "SELECT 1 FROM information_schema.schemata WHERE schema_name = '$DEMO_DB'")" ]; then
    sql -e "CREATE DATABASE \`$DEMO_DB\` CHARACTER SET utf8mb4"
    if ! sql "$DEMO_DB" <"$SCHEMA"; then
        sql -e "DROP DATABASE \`$DEMO_DB\`"
        echo "Loading $SCHEMA failed" >&2
        exit 1
    fi
fi
echo "SQL Server stand-in ready: ODBC data source '$DSN', database '$DEMO_DB'."
