#!/bin/bash
# Stand-in for Microsoft SQL Server: starts PostgreSQL (a private cluster) and the TDS server on 127.0.0.1:1433.
# Needs the Debian packages postgresql (with postgresql-contrib) and the .NET SDK. Safe to run again: whatever
# already runs is left running. Stop with stop.sh beside this file.
#   SQL_LOGIN / SQL_PASSWORD  the one SQL login that gets in (sa / FenteTec unless set); any other gets error 18456
#   TDS_PORT (1433), TDS_PG_PORT (54330), TDS_PGDATA, TDS_RUN_DIR  may be set to move things
set -e
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
if [ "$(id -u)" = 0 ]; then PGDATA="${TDS_PGDATA:-/var/lib/postgresql/fentetec-tds}"; else PGDATA="${TDS_PGDATA:-$HOME/.fentetec-tds/pgdata}"; fi
PGPORT="${TDS_PG_PORT:-54330}"
PORT="${TDS_PORT:-1433}"
RUN="${TDS_RUN_DIR:-/tmp/fentetec-sqlserver}"
PGBIN="$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)"
[ -x "$PGBIN/initdb" ] || { echo "PostgreSQL server not found: apt-get install -y postgresql postgresql-contrib" >&2; exit 1; }
mkdir -p "$RUN"

# run PostgreSQL's tools as the postgres user when we are root
as_pg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }

# 1. PostgreSQL
if [ ! -f "$PGDATA/PG_VERSION" ]; then
  mkdir -p "$PGDATA"
  [ "$(id -u)" = 0 ] && chown postgres:postgres "$PGDATA" && chmod 700 "$PGDATA"
  as_pg "$PGBIN/initdb" -D "$PGDATA" -U postgres --auth=trust -E UTF8 --locale=C.UTF-8 > "$RUN/initdb.log"
fi
if ! as_pg "$PGBIN/pg_ctl" -D "$PGDATA" status > /dev/null 2>&1; then
  as_pg "$PGBIN/pg_ctl" -D "$PGDATA" -l "$PGDATA/server.log" -w -t 60 \
    -o "-p $PGPORT -c listen_addresses=127.0.0.1 -c unix_socket_directories=$PGDATA -c max_connections=300" start > /dev/null
fi

# 2. the TDS server
if (echo > "/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then
  echo "SQL Server stand-in already running on 127.0.0.1:$PORT"
  exit 0
fi
dotnet build "$HERE/SqlServer.vbproj" -c Release -o "$HERE/bin/out" --nologo -v q > "$RUN/build.log" 2>&1 || { cat "$RUN/build.log" >&2; exit 1; }
SQL_LOGIN="${SQL_LOGIN:-sa}" SQL_PASSWORD="${SQL_PASSWORD:-FenteTec}" TDS_PORT="$PORT" TDS_PG_PORT="$PGPORT" TDS_PG_DUMP="$PGBIN/pg_dump" \
  nohup dotnet "$HERE/bin/out/SqlServer.dll" > "$RUN/server.log" 2>&1 &
echo $! > "$RUN/server.pid"
for i in $(seq 1 150); do
  if (echo > "/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then
    echo "SQL Server stand-in listening on 127.0.0.1:$PORT (log: $RUN/server.log)"
    exit 0
  fi
  kill -0 "$(cat "$RUN/server.pid")" 2>/dev/null || break
  sleep 0.2
done
echo "SQL Server stand-in did not start:" >&2
cat "$RUN/server.log" >&2
exit 1
