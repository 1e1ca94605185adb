#!/usr/bin/env bash
# Starts the Solr stand-in (the global search's search server) in the background and waits until it answers.
# Settings (environment): SOLR_PORT (default from appsettings.json: 8983), SOLR_HOME (the Solr home, the program's
# SolrFolder setting; default from appsettings.json), SOLR_RUNDIR (build and log folder, default /tmp/solr-standin).
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
run="${SOLR_RUNDIR:-/tmp/solr-standin}"
port="${SOLR_PORT:-$(sed -n 's/.*"Port"[^0-9]*\([0-9]*\).*/\1/p' "$here/appsettings.json")}"
mkdir -p "$run"
cd "$here"
dotnet build -c Release -o "$run/bin" Solr.csproj -nologo -v q >"$run/build.log" || { cat "$run/build.log"; exit 1; }
if [ -f "$run/standin.pid" ] && kill -0 "$(cat "$run/standin.pid")" 2>/dev/null; then kill "$(cat "$run/standin.pid")"; sleep 1; fi
SOLR_PORT="$port" nohup mono "$run/bin/Solr.exe" >"$run/standin.log" 2>&1 &
echo $! >"$run/standin.pid"
for i in $(seq 1 60); do
  if (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then echo "Solr stand-in listening on 127.0.0.1:$port"; exit 0; fi
  sleep 0.5
done
cat "$run/standin.log"; echo "Solr stand-in did not start" >&2; exit 1
