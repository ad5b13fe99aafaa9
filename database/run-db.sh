#!/usr/bin/env bash
# Starts the database side: MariaDB in a private data dir (loopback only), the case and licence
# databases, database/*.sql (in name order; licence*.sql into the licence database, the rest into
# the case database), and stubs/SqlServer, the SQL Server stand-in
# (TDS on 127.0.0.1:$TDS_PORT) in front of it. Installs nothing.
#   database/run-db.sh [start]   start what is not running; reloads the SQL files when one changed
#   database/run-db.sh reset     recreate the case and licence databases and reload the SQL files
#   database/run-db.sh stop      stop the stand-in and MariaDB
# Settings (environment): DB_DIR (/tmp/cmanager-db), MARIADB_PORT (3316), TDS_PORT (14330),
# CASE_DB (cmanager), LICENCE_DB (licence).
set -euo pipefail
ROOT=$(cd "$(dirname "$0")/.." && pwd)
DB_DIR=${DB_DIR:-/tmp/cmanager-db}
MARIADB_PORT=${MARIADB_PORT:-3316}
TDS_PORT=${TDS_PORT:-14330}
CASE_DB=${CASE_DB:-cmanager}
LICENCE_DB=${LICENCE_DB:-licence}
SOCK=$DB_DIR/mysqld.sock
SLOT=${BUILD_SLOT:-sqlserver-standin}
DLL=/tmp/build/$SLOT/SqlServer/bin/Release/net10.0/SqlServerStandIn.dll
SQL() { mariadb --no-defaults --default-character-set=utf8mb4 -uroot --socket="$SOCK" "$@"; }
up() { mariadb-admin --no-defaults -uroot --socket="$SOCK" ping >/dev/null 2>&1; }
standin_up() { [ -f "$DB_DIR/standin.pid" ] && kill -0 "$(cat "$DB_DIR/standin.pid")" 2>/dev/null; }
stop_standin() {
  if standin_up; then
    kill "$(cat "$DB_DIR/standin.pid")"
    for _ in $(seq 1 50); do standin_up || break; sleep 0.1; done
  fi
  rm -f "$DB_DIR/standin.pid"
}

stop() {
  stop_standin
  if up; then mariadb-admin --no-defaults -uroot --socket="$SOCK" shutdown; fi
  echo "database stopped"
}

load() {
  for d in "$CASE_DB" "$LICENCE_DB"; do
    SQL -e "DROP DATABASE IF EXISTS \`$d\`; CREATE DATABASE \`$d\` CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci"
  done
  for f in "$ROOT"/database/*.sql; do
    [ -e "$f" ] || continue
    case "$(basename "$f")" in licence*) d=$LICENCE_DB ;; *) d=$CASE_DB ;; esac
    SQL "$d" < "$f" || { echo "loading $f failed" >&2; exit 1; }
  done
  touch "$DB_DIR/loaded.stamp"
}

start() {
  mkdir -p "$DB_DIR"
  if ! up; then
    if [ ! -d "$DB_DIR/data/mysql" ]; then
      mariadb-install-db --no-defaults --user="$(id -un)" --datadir="$DB_DIR/data" --lower-case-table-names=1 \
        --auth-root-authentication-method=normal --skip-test-db >"$DB_DIR/install.log" 2>&1
    fi
    # lower_case_table_names=1: table and database names compare as SQL Server's (case-insensitive).
    setsid mariadbd --no-defaults --user="$(id -un)" --datadir="$DB_DIR/data" --socket="$SOCK" \
      --port="$MARIADB_PORT" --bind-address=127.0.0.1 --pid-file="$DB_DIR/mariadb.pid" \
      --log-error="$DB_DIR/mariadb.err" --lower-case-table-names=1 --character-set-server=utf8mb4 \
      --collation-server=utf8mb4_general_ci --log-bin-trust-function-creators=1 >/dev/null 2>&1 </dev/null 9>&- &
    for _ in $(seq 1 100); do up && break; sleep 0.2; done
    up || { echo "MariaDB did not start, see $DB_DIR/mariadb.err" >&2; exit 1; }
  fi
  if [ ! -f "$DB_DIR/loaded.stamp" ] || [ -n "$(find "$ROOT/database" -name '*.sql' -newer "$DB_DIR/loaded.stamp")" ]; then
    load
  fi
  # Build the stand-in when a source is newer than the build.
  if [ ! -f "$DLL" ] || [ -n "$(find "$ROOT/stubs/SqlServer" \( -name '*.cs' -o -name '*.csproj' \) -newer "$DLL")" ]; then
    (cd "$ROOT" && BUILD_SLOT=$SLOT dotnet build stubs/SqlServer/SqlServer.csproj -c Release -nologo -v q >"$DB_DIR/build.log" 2>&1 9>&-) \
      || { cat "$DB_DIR/build.log" >&2; exit 1; }
  fi
  if [ "$DLL" -nt "$DB_DIR/standin.pid" ]; then stop_standin; fi   # started before the last build
  if ! standin_up; then
    TDS_LISTEN=127.0.0.1 TDS_PORT=$TDS_PORT MARIADB="Server=$SOCK;Protocol=Unix;User ID=root" \
      setsid dotnet "$DLL" >"$DB_DIR/standin.log" 2>&1 </dev/null 9>&- &
    echo $! >"$DB_DIR/standin.pid"
    for _ in $(seq 1 100); do (exec 3<>/dev/tcp/127.0.0.1/"$TDS_PORT") 2>/dev/null && break; sleep 0.1; done
    { standin_up && (exec 3<>/dev/tcp/127.0.0.1/"$TDS_PORT") 2>/dev/null; } || { cat "$DB_DIR/standin.log" >&2; exit 1; }
  fi
  echo "database up: Server=127.0.0.1,$TDS_PORT;database=$CASE_DB (licence: $LICENCE_DB)"
}

mkdir -p "$DB_DIR"
exec 9>"$DB_DIR/run-db.lock"; flock 9                               # one start/stop at a time
case "${1:-start}" in
  start) start ;;
  reset) rm -f "$DB_DIR/loaded.stamp"; start ;;
  stop) stop ;;
  *) echo "usage: $0 [start|reset|stop]" >&2; exit 2 ;;
esac
