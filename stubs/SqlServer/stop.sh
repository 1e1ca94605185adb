#!/usr/bin/env bash
# Stops the SQL Server stand-in and its PostgreSQL cluster started by start.sh.
run="${SQLSERVER_RUNDIR:-/tmp/sqlserver-standin}"
pgdata="${SQLSERVER_PGDATA:-$run/pgdata}"
pgbin="$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)"
[ -f "$run/standin.pid" ] && kill "$(cat "$run/standin.pid")" 2>/dev/null; rm -f "$run/standin.pid"
if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$pgbin/pg_ctl" -D "$pgdata" -m fast stop; else "$pgbin/pg_ctl" -D "$pgdata" -m fast stop; fi
