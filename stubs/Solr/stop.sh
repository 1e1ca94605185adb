#!/usr/bin/env bash
# Stops the Solr stand-in started by start.sh.
run="${SOLR_RUNDIR:-/tmp/solr-standin}"
[ -f "$run/standin.pid" ] && kill "$(cat "$run/standin.pid")" 2>/dev/null; rm -f "$run/standin.pid"
