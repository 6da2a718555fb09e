#!/bin/bash
# Stand-in for Microsoft SQL Server: stops the TDS server started by start.sh, and its PostgreSQL cluster.
if [ "$(id -u)" = 0 ]; then PGDATA="${TDS_PGDATA:-/var/lib/postgresql/fentetec-tds}"; else PGDATA="${TDS_PGDATA:-$HOME/.fentetec-tds/pgdata}"; fi
RUN="${TDS_RUN_DIR:-/tmp/fentetec-sqlserver}"
PGBIN="$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | sort -V | tail -1)"
if [ -f "$RUN/server.pid" ]; then
  kill "$(cat "$RUN/server.pid")" 2>/dev/null
  rm -f "$RUN/server.pid"
fi
if [ -f "$PGDATA/postmaster.pid" ]; then
  if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$PGBIN/pg_ctl" -D "$PGDATA" -m fast -w stop > /dev/null; else "$PGBIN/pg_ctl" -D "$PGDATA" -m fast -w stop > /dev/null; fi
fi
exit 0
