#!/bin/bash
# Starts the SQL Server stand-in: PostgreSQL (installed and started if needed), the role and the database
# named by 003_smLogViewer/src/KyoQL.INI (made from db/ when absent), then the TDS server on 127.0.0.1:1433.
#   start.sh         start (does nothing that is already done)
#   start.sh stop    stop the stand-in
#   start.sh reset   drop the database and make it anew from db/, then start
set -e
ROOT=$(cd "$(dirname "$0")/../.." && pwd)
OUT=$ROOT/out/sqlserver
PIDFILE=$OUT/standin.pid
if [ "$1" = stop ]; then
  [ -f "$PIDFILE" ] && kill "$(cat "$PIDFILE")" 2>/dev/null || true
  rm -f "$PIDFILE"; exit 0
fi
ini() { sed -n "s/^$1=//p" "$ROOT/003_smLogViewer/src/KyoQL.INI" | tr -d '\r' | head -n 1; }
DB=$(ini DbName); USER_ID=$(ini UserID); PASS=$(ini Password)

# PostgreSQL
if ! command -v pg_ctlcluster >/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq postgresql >/dev/null
fi
VER=$(ls /usr/lib/postgresql | sort -V | tail -n 1)
pg_lsclusters -h | grep -q "^$VER main" || pg_createcluster "$VER" main >/dev/null
pg_lsclusters -h | grep -q "^$VER main .* online" || pg_ctlcluster "$VER" main start
psql_su() { runuser -u postgres -- psql -X -q -v ON_ERROR_STOP=1 "$@"; }
for i in $(seq 60); do psql_su -c 'SELECT 1' >/dev/null 2>&1 && break; [ "$i" = 60 ] && { echo "PostgreSQL did not start" >&2; exit 1; }; sleep 0.5; done

# role and database
if [ "$1" = reset ]; then
  bash "$0" stop
  psql_su -v db="$DB" <<< 'DROP DATABASE IF EXISTS :"db" WITH (FORCE);'
fi
if [ -z "$(psql_su -tA -v u="$USER_ID" <<< "SELECT 1 FROM pg_roles WHERE rolname = :'u';")" ]; then
  psql_su -v u="$USER_ID" -v pw="$PASS" <<< 'CREATE ROLE :"u" LOGIN PASSWORD :'"'pw'"';'
fi
if [ -z "$(psql_su -tA -v db="$DB" <<< "SELECT 1 FROM pg_database WHERE datname = :'db';")" ]; then
  psql_su -v db="$DB" -v u="$USER_ID" <<< "CREATE DATABASE :\"db\" OWNER :\"u\" ENCODING 'UTF8' LOCALE 'C.UTF-8' TEMPLATE template0;"
  cat "$ROOT/db/schema.sql" "$ROOT/db/seed.sql" | PGPASSWORD=$PASS psql -X -q -1 -v ON_ERROR_STOP=1 -h 127.0.0.1 -U "$USER_ID" -d "$DB" >/dev/null ||
    { psql_su -v db="$DB" <<< 'DROP DATABASE :"db";'; exit 1; }
fi

# the TDS server
listening() { (echo > /dev/tcp/127.0.0.1/1433) 2>/dev/null; }
listening && exit 0
[ -f "$OUT/SqlServerStandIn.dll" ] || bash "$ROOT/stubs/sqlserver/build.sh"
nohup dotnet "$OUT/SqlServerStandIn.dll" > "$OUT/standin.log" 2>&1 &
echo $! > "$PIDFILE"
for _ in $(seq 60); do listening && exit 0; sleep 0.5; done
echo "the SQL Server stand-in did not start; see $OUT/standin.log" >&2; exit 1
