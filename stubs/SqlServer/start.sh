#!/usr/bin/env bash
# Starts the stand-in for SQL Server: a MariaDB of its own (data folder, socket and port of its own,
# loopback only) and the TDS stand-in SqlServer.exe in front of it. `start.sh stop` stops both.
# nop.sql is loaded into a new database, and again (database dropped) when nop.sql has changed since.
# Builds nothing: the exe must have been built (dotnet build stubs/SqlServer/SqlServer.vbproj).
# Settings (environment): QX_DB_DIR (data folder, default /tmp/quanerex-db), QX_MARIADB_PORT (3307),
# QX_TDS_PORT (1433), QX_DB_NAME (nop), QX_DB_USER / QX_DB_PASSWORD (quanerex / quanerex),
# QX_SQLSERVER_EXE (path of the built SqlServer.exe; default: looked for under the artifacts/bin folders).
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
dir="${QX_DB_DIR:-/tmp/quanerex-db}"
myport="${QX_MARIADB_PORT:-3307}"
tdsport="${QX_TDS_PORT:-1433}"
db="${QX_DB_NAME:-nop}"
user="${QX_DB_USER:-quanerex}"
pass="${QX_DB_PASSWORD:-quanerex}"
sock="$dir/mysqld.sock"

running() { # true when the id in file $1 is a live process whose command line holds $2
  local pid
  pid="$(cat "$1" 2>/dev/null || true)"
  [ -n "$pid" ] && tr '\0' ' ' <"/proc/$pid/cmdline" 2>/dev/null | grep -q -- "$2"
}

stop_pid() { # stops the process whose id is in file $1 (if it is still the one started here)
  local pid
  pid="$(cat "$1" 2>/dev/null || true)"
  if running "$1" "$2"; then
    kill "$pid"
    for _ in $(seq 1 60); do kill -0 "$pid" 2>/dev/null || break; sleep 0.5; done
  fi
  rm -f "$1"
}

if [ "${1:-}" = "stop" ]; then
  stop_pid "$dir/sqlserver.pid" SqlServer.exe
  stop_pid "$dir/mysqld.pid" "$dir/data"
  echo "stopped SQL Server stand-in and MariaDB ($dir)"
  exit 0
fi

port_open() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

# 1. MariaDB: data folder made once, server started unless it already runs.
mkdir -p "$dir"
if [ ! -d "$dir/data/mysql" ]; then
  mariadb-install-db --no-defaults --datadir="$dir/data" --user="$(id -un)" \
    --auth-root-authentication-method=normal --lower-case-table-names=1 >"$dir/install.log" 2>&1
fi
if ! running "$dir/mysqld.pid" "$dir/data"; then
  mariadbd --no-defaults --datadir="$dir/data" --user="$(id -un)" --socket="$sock" \
    --port="$myport" --bind-address=127.0.0.1 --pid-file="$dir/mysqld.pid" \
    --log-error="$dir/mysqld.err" --lower-case-table-names=1 --skip-log-bin \
    --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci >/dev/null 2>&1 &
  for _ in $(seq 1 120); do [ -S "$sock" ] && mariadb --no-defaults -uroot --socket="$sock" -e 'select 1' >/dev/null 2>&1 && break; sleep 0.5; done
fi
mysql_root() { mariadb --no-defaults -uroot --socket="$sock" "$@"; }
mysql_root -e 'select 1' >/dev/null || { echo "MariaDB did not start, see $dir/mysqld.err" >&2; exit 1; }

# 2. Database, user and nop.sql, only when the database is new (or was made from another nop.sql).
sum="$(sha1sum "$here/nop.sql" | cut -d' ' -f1)"
if [ -n "$(mysql_root -N -e "show databases like '$db'")" ] && [ "$(cat "$dir/nop.sql.sha1" 2>/dev/null)" != "$sum" ]; then
  mysql_root -e "drop database \`$db\`"
fi
if [ -z "$(mysql_root -N -e "show databases like '$db'")" ]; then
  mysql_root -e "create database \`$db\` character set utf8mb4 collate utf8mb4_general_ci;
    create user if not exists '$user'@'127.0.0.1' identified by '$pass';
    create user if not exists '$user'@'localhost' identified by '$pass';
    grant all on \`$db\`.* to '$user'@'127.0.0.1'; grant all on \`$db\`.* to '$user'@'localhost';"
  mysql_root "$db" <"$here/nop.sql" || { mysql_root -e "drop database \`$db\`"; echo "nop.sql failed" >&2; exit 1; }
  echo "$sum" >"$dir/nop.sql.sha1"
  echo "made database $db from nop.sql"
fi

# 3. The TDS stand-in, in the background, until its port answers.
if ! running "$dir/sqlserver.pid" SqlServer.exe; then
  exe="${QX_SQLSERVER_EXE:-}"
  if [ -z "$exe" ]; then
    exe="$(ls -t "$here"/bin/*/net48/SqlServer.exe "$here"/../../artifacts/bin/SqlServer/*/SqlServer.exe 2>/dev/null | head -1 || true)"
  fi
  [ -n "$exe" ] && [ -f "$exe" ] || { echo "SqlServer.exe not built (set QX_SQLSERVER_EXE)" >&2; exit 1; }
  nohup mono "$exe" "$tdsport" "$myport" >"$dir/sqlserver.log" 2>&1 &
  echo $! >"$dir/sqlserver.pid"
fi
for _ in $(seq 1 60); do port_open "$tdsport" && break; sleep 0.5; done
port_open "$tdsport" || { echo "SQL Server stand-in did not answer on $tdsport, see $dir/sqlserver.log" >&2; exit 1; }
echo "SQL Server stand-in on 127.0.0.1,$tdsport (database $db, user $user) over MariaDB on 127.0.0.1:$myport"
