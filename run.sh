#!/usr/bin/env bash
# The Cash Close page: ./run.sh start | stop | test
#   start  starts PostgreSQL, creates the database and loads the schema when missing, builds, and serves
#          the site with mono-fastcgi-server4 behind nginx on 127.0.0.1:$PORT (default 8080)
#   stop   stops the site (PostgreSQL stays up)
#   test   start, then the tests, then stop
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD RUN=$PWD/.run
PORT=${PORT:-8080} FCGI_PORT=${FCGI_PORT:-9000}
export CASHCLOSE_URL=http://127.0.0.1:$PORT CASHCLOSE_DB="Host=localhost;Port=5432;Database=cashclose;Username=cashclose;Password=cashclose"

database() {
  read -r ver name _ < <(pg_lsclusters -h | head -n 1)
  pg_ctlcluster "$ver" "$name" start 2>/dev/null || true
  until runuser -u postgres -- psql -qtAc 'SELECT 1' >/dev/null 2>&1; do sleep 1; done
  if [ -z "$(runuser -u postgres -- psql -qtAc "SELECT 1 FROM pg_roles WHERE rolname = 'cashclose'")" ]; then
    runuser -u postgres -- psql -qc "CREATE ROLE cashclose LOGIN PASSWORD 'cashclose'"
  fi
  if [ -z "$(runuser -u postgres -- psql -qtAc "SELECT 1 FROM pg_database WHERE datname = 'cashclose'")" ]; then
    runuser -u postgres -- psql -qc "CREATE DATABASE cashclose OWNER cashclose"
  fi
  PGPASSWORD=cashclose PGOPTIONS="-c client_min_messages=warning" psql -q -h localhost -U cashclose -d cashclose -v ON_ERROR_STOP=1 -f src/App_Data/Schema.sql
}

start() {
  database
  dotnet build src/App.vbproj -nologo -v:q
  stop
  mkdir -p "$RUN"
  fastcgi-mono-server4 /applications=/:"$ROOT/src/" /socket=tcp:127.0.0.1:"$FCGI_PORT" >"$RUN/fastcgi.log" 2>&1 &
  echo $! >"$RUN/fastcgi.pid"
  cat >"$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
  access_log off;
  client_body_temp_path $RUN/body;
  fastcgi_temp_path $RUN/fastcgi;
  server {
    listen 127.0.0.1:$PORT;
    root $ROOT/src;
    location / {
      fastcgi_pass 127.0.0.1:$FCGI_PORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
CONF
  nginx -c "$RUN/nginx.conf" -p "$RUN"
  until curl -sf -o /dev/null "$CASHCLOSE_URL/SignIn.aspx"; do sleep 1; done
  echo "Cash Close is served: open $CASHCLOSE_URL/SignIn.aspx"
}

stop() {
  [ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -p "$RUN" -s stop 2>/dev/null || true
  [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
  rm -f "$RUN"/*.pid
}

case "${1:-}" in
  start) start ;;
  stop) stop ;;
  test) start; trap stop EXIT; dotnet test tests/CashClose.Tests.vbproj ;;
  *) echo "usage: ./run.sh start | stop | test" >&2; exit 2 ;;
esac
