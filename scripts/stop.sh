#!/bin/bash
# Stops, by the PIDs it recorded, what scripts/start.sh started: nginx, fastcgi-mono-server4, the SQL stand-in.
repo=$(cd "$(dirname "$0")/.." && pwd)
run=${CENTRO_RUN:-$repo/run}
for name in nginx fastcgi sql; do
  f=$run/$name.pid
  [ -s "$f" ] || continue
  pid=$(cat "$f")
  if kill "$pid" 2>/dev/null; then
    for i in $(seq 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.2; done
    kill -9 "$pid" 2>/dev/null
    echo "stop: $name ($pid) stopped"
  fi
  rm -f "$f"
done
exit 0
