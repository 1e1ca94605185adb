#!/usr/bin/env bash
# Starts the SQL Server stand-in: a local PostgreSQL cluster (user postgres, 127.0.0.1, trust auth)
# and the TDS server of this folder in the background, then waits until both accept connections.
# Settings (environment): SQLSERVER_PORT (TDS port, default from appsettings.json: 1433),
# SQLSERVER_PGPORT (default 5433), SQLSERVER_PGDATA (default /tmp/sqlserver-standin/pgdata).
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
run="${SQLSERVER_RUNDIR:-/tmp/sqlserver-standin}"
pgdata="${SQLSERVER_PGDATA:-$run/pgdata}"
pgport="${SQLSERVER_PGPORT:-5433}"
port="${SQLSERVER_PORT:-$(sed -n 's/.*"Port"[^0-9]*\([0-9]*\).*/\1/p' "$here/appsettings.json")}"
pgbin="$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)"
mkdir -p "$run"; chmod 777 "$run"
as_pg() { if [ "$(id -un)" = postgres ]; then "$@"; elif [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }
if [ ! -f "$pgdata/PG_VERSION" ]; then
  mkdir -p "$pgdata"; [ "$(id -u)" = 0 ] && chown postgres "$pgdata"
  as_pg "$pgbin/initdb" -D "$pgdata" -U postgres --auth=trust -E UTF8 --locale=C.UTF-8 >"$run/initdb.log"
fi
if ! "$pgbin/pg_isready" -h 127.0.0.1 -p "$pgport" -q; then
  as_pg "$pgbin/pg_ctl" -D "$pgdata" -l "$run/postgres.log" -w \
    -o "-c listen_addresses=127.0.0.1 -p $pgport -k $run -c max_connections=200 -c fsync=off" start
fi
cd "$here"
dotnet build -c Release -o "$run/bin" SqlServer.csproj -nologo -v q >"$run/build.log" || { cat "$run/build.log"; exit 1; }
if [ -f "$run/standin.pid" ] && kill -0 "$(cat "$run/standin.pid")" 2>/dev/null; then kill "$(cat "$run/standin.pid")"; sleep 1; fi
SQLSERVER_PORT="$port" SQLSERVER_PG="Host=127.0.0.1;Port=$pgport;Username=postgres" \
  nohup dotnet "$run/bin/SqlServer.dll" >"$run/standin.log" 2>&1 &
echo $! >"$run/standin.pid"
for i in $(seq 1 60); do
  if (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then echo "SQL Server stand-in listening on 127.0.0.1,$port"; exit 0; fi
  sleep 0.5
done
cat "$run/standin.log"; echo "stand-in did not start" >&2; exit 1
