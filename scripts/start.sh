#!/bin/bash
# Starts the site on 127.0.0.1: the SQL Server stand-in, fastcgi-mono-server4 and nginx in front of it.
# Builds nothing (the README's build command does). scripts/stop.sh stops what this started.
set -e
repo=$(cd "$(dirname "$0")/.." && pwd)
http_port=${CENTRO_HTTP_PORT:-8080}
sql_port=${CENTRO_SQL_PORT:-1433}
fcgi_port=${CENTRO_FCGI_PORT:-9100}
run=${CENTRO_RUN:-$repo/run}
mkdir -p "$run"
run=$(cd "$run" && pwd)
db=${CENTRO_DB:-$run/centro.db}

CENTRO_RUN=$run "$repo/scripts/stop.sh" >/dev/null
rm -f "$run"/*.log "$run"/*.out

# wait_for PORT SECONDS PIDFILE: until PORT is listening (/proc/net), or its process ends.
wait_for() {
  local hex
  hex=$(printf ':%04X 0+:0000 0A ' "$1")
  for ((i = 0; i < $2 * 5; i++)); do
    grep -qE "$hex" /proc/net/tcp /proc/net/tcp6 2>/dev/null && return 0
    kill -0 "$(cat "$3")" 2>/dev/null || { echo "start: $(basename "$3" .pid) ended, see $run" >&2; return 1; }
    sleep 0.2
  done
  echo "start: nothing listens on 127.0.0.1:$1 after $2 s" >&2
  return 1
}

# The SQL Server stand-in, running the db/ scripts into a fresh database.
sql=$repo/stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll
if [ -f "$sql" ]; then
  rm -f "$db"
  setsid dotnet "$sql" "$sql_port" "$db" "$repo/db" >"$run/sql.log" 2>&1 </dev/null &
  echo $! >"$run/sql.pid"
  wait_for "$sql_port" 120 "$run/sql.pid"
else
  echo "start: warning: $sql is not built, no database" >&2
fi

# The settings 074's Global reads from HKLM\SOFTWARE\VELLARO\VELLARO. Mono keeps that key in
# <registry>/LocalMachine/software/vellaro/vellaro/values.xml; <registry> is /etc/mono/registry unless
# MONO_REGISTRY_PATH says otherwise: here $run/registry, so each run has its own SQL port.
reg=$run/registry/LocalMachine/software/vellaro/vellaro
mkdir -p "$reg"
sed "s/@SQLPORT@/$sql_port/" "$repo/config/vellaro.values.xml" >"$reg/values.xml"
mkdir -p "$repo/site/temporales"

# The site under Mono; vbnc (stubs/) compiles the VB markup; ODBC drivers from config/odbcinst.ini.
mkdir -p "$run/tmp"
MONO_REGISTRY_PATH=$run/registry ODBCSYSINI=$repo/config TMPDIR=$run/tmp PATH=$repo/stubs:$PATH MONO_IOMAP=all setsid fastcgi-mono-server4 /applications=/centro:"$repo/site/" \
  /socket=tcp:127.0.0.1:"$fcgi_port" /logfile="$run/fastcgi.log" /loglevels=Standard \
  >"$run/fastcgi.out" 2>&1 </dev/null &
echo $! >"$run/fastcgi.pid"
wait_for "$fcgi_port" 60 "$run/fastcgi.pid"

# nginx on 127.0.0.1, its pid, logs and temp files under $run.
mkdir -p "$run/nginx"
cat >"$run/nginx.conf" <<EOF
worker_processes 1;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events { worker_connections 64; }
http {
  access_log $run/nginx-access.log;
  client_body_temp_path $run/nginx/body;
  proxy_temp_path $run/nginx/proxy;
  fastcgi_temp_path $run/nginx/fastcgi;
  uwsgi_temp_path $run/nginx/uwsgi;
  scgi_temp_path $run/nginx/scgi;
  client_max_body_size 20m;
  server {
    listen 127.0.0.1:$http_port;
    location /centro/ {
      fastcgi_pass 127.0.0.1:$fcgi_port;
      include /etc/nginx/fastcgi_params;
      alias $repo/site/;
      fastcgi_param SCRIPT_FILENAME \$request_filename;
      fastcgi_param PATH_INFO "";
      fastcgi_read_timeout 600s;
    }
  }
}
EOF
nginx -p "$run/nginx" -e "$run/nginx-error.log" -c "$run/nginx.conf"
for i in $(seq 50); do [ -s "$run/nginx.pid" ] && break; sleep 0.1; done
wait_for "$http_port" 10 "$run/nginx.pid"

# The first request starts the application and compiles the folder's markup, so it may take a while.
end=$((SECONDS + 300))
until timeout $((end - SECONDS)) bash -c 'exec 3<>/dev/tcp/127.0.0.1/$0 && printf "GET /centro/ HTTP/1.0\r\n\r\n" >&3 && head -c 5 <&3 | grep -q HTTP' "$http_port" 2>/dev/null; do
  ((SECONDS < end)) || { echo "start: http://127.0.0.1:$http_port/centro/ does not answer" >&2; exit 1; }
  sleep 1
done
echo "http://127.0.0.1:$http_port/centro/index.aspx"
