#!/usr/bin/env bash
# Stand-in for AFIP's servers: stops the stand-in that start.sh started.
cd "$(dirname "$0")" || exit 1
[ -f afip.pid ] || exit 0
pid=$(cat afip.pid)
kill "$pid" 2>/dev/null
for _ in $(seq 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
rm -f afip.pid
