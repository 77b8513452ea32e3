#!/usr/bin/env bash
# SQL Server stand-in for Mirenia.
# Starts a private MariaDB server (not the system service) with --sql-mode=MSSQL, so the program's
# SQL Server dialect ([brackets], N'...') is accepted, then (re)creates the database `mirenia` and
# loads src/Schema.sql into it. Installs Debian's mariadb-server/-client if they are missing.
#   data, socket, pid, log: $MIRENIA_DB_DIR (default /tmp/mirenia-db)
#   listens on 127.0.0.1:$MIRENIA_DB_PORT (default 3307)
#   database mirenia, user mirenia / password mirenia (from 127.0.0.1 and localhost)
#   every connection gets utf8mb4 (the server ignores the client's own character set)
#   root: mariadb --no-defaults --socket=/tmp/mirenia-db/mariadb.sock -uroot (no password)
# Idempotent: when its own server already runs, it only drops, re-creates and reloads the database.
# Stop the server: kill "$(cat /tmp/mirenia-db/mariadb.pid)"
set -euo pipefail

repo=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
dir=${MIRENIA_DB_DIR:-/tmp/mirenia-db}
port=${MIRENIA_DB_PORT:-3307}
schema=${MIRENIA_DB_SCHEMA:-$repo/src/Schema.sql}
# MSSQL = PIPES_AS_CONCAT, ANSI_QUOTES, IGNORE_SPACE, [brackets], N'...'. It keeps MariaDB's
# backslash escapes in strings; for SQL Server's literal backslash use MSSQL,NO_BACKSLASH_ESCAPES
# and add "No Backslash Escapes=true" to the MySqlConnector connection string.
sqlmode=${MIRENIA_DB_SQL_MODE:-MSSQL}
sock=$dir/mariadb.sock
pidfile=$dir/mariadb.pid
log=$dir/error.log
sudo=; [ "$(id -u)" = 0 ] || sudo=sudo

say() { echo "sqlserver-standin: $*"; }

# 1. Install the server and client when missing.
if ! command -v mariadbd >/dev/null && ! command -v mysqld >/dev/null && [ ! -x /usr/sbin/mariadbd ]; then
  say "installing mariadb-server and mariadb-client"
  export DEBIAN_FRONTEND=noninteractive
  # Retries wait for a dpkg lock held by another apt-get; 'update' only when the install fails.
  $sudo apt-get -o DPkg::Lock::Timeout=600 install -y --no-install-recommends mariadb-server mariadb-client \
    || { $sudo apt-get -o DPkg::Lock::Timeout=600 update \
         && $sudo apt-get -o DPkg::Lock::Timeout=600 install -y --no-install-recommends mariadb-server mariadb-client; }
fi
PATH=$PATH:/usr/sbin:/usr/bin
server=$(command -v mariadbd || command -v mysqld)
installdb=$(command -v mariadb-install-db || command -v mysql_install_db)
client=$(command -v mariadb || command -v mysql)
admin=$(command -v mariadb-admin || command -v mysqladmin)

rootsql() { "$client" --no-defaults --default-character-set=utf8mb4 --socket="$sock" -uroot "$@"; }
alive() { "$admin" --no-defaults --socket="$sock" -uroot --connect-timeout=2 ping >/dev/null 2>&1; }
port_taken() { (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; }

# 2. Start the server unless our own one already answers on its socket.
if alive; then
  say "server already running (pid $(cat "$pidfile" 2>/dev/null || echo '?')), reloading the schema"
else
  if port_taken; then
    say "port $port on 127.0.0.1 is used by another program; set MIRENIA_DB_PORT" >&2
    exit 1
  fi
  mkdir -p "$dir"
  rm -f "$sock" "$pidfile"
  if [ ! -d "$dir/data/mysql" ]; then
    say "creating the data folder $dir/data"
    rm -rf "$dir/data"
    # --user: the server refuses to run as root without it; normal auth: root with an empty
    # password over the socket, whoever runs this script.
    "$installdb" --no-defaults --user="$(id -un)" --datadir="$dir/data" \
      --auth-root-authentication-method=normal --skip-test-db >"$dir/install.log" 2>&1 \
      || { cat "$dir/install.log" >&2; exit 1; }
  fi
  say "starting $server on 127.0.0.1:$port"
  setsid "$server" --no-defaults --user="$(id -un)" --datadir="$dir/data" \
    --socket="$sock" --pid-file="$pidfile" --log-error="$log" \
    --bind-address=127.0.0.1 --port="$port" --skip-name-resolve \
    --sql-mode="$sqlmode" --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
    --skip-character-set-client-handshake --innodb-buffer-pool-size=64M --skip-log-bin \
    </dev/null >/dev/null 2>&1 &
  for _ in $(seq 1 60); do
    alive && break
    sleep 0.5
  done
  alive || { say "the server did not answer; its log:" >&2; tail -n 30 "$log" >&2; exit 1; }
fi

# 3. A fresh database, its user, and the schema.
rootsql <<'SQL'
DROP DATABASE IF EXISTS mirenia;
CREATE DATABASE mirenia CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE USER IF NOT EXISTS 'mirenia'@'127.0.0.1' IDENTIFIED BY 'mirenia';
CREATE USER IF NOT EXISTS 'mirenia'@'localhost' IDENTIFIED BY 'mirenia';
GRANT ALL PRIVILEGES ON mirenia.* TO 'mirenia'@'127.0.0.1';
GRANT ALL PRIVILEGES ON mirenia.* TO 'mirenia'@'localhost';
FLUSH PRIVILEGES;
SQL
if [ -f "$schema" ]; then
  rootsql mirenia <"$schema"
  say "loaded $schema"
else
  say "no schema file $schema; the database is empty" >&2
fi
say "ready: host 127.0.0.1 port $port database mirenia user mirenia password mirenia"
