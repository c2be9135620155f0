#!/usr/bin/env bash
# Builds the page and the sign-in stand-in, then starts PostgreSQL, the FTP server, the
# FastCGI host and nginx on loopback, and prints the addresses to open.
# EMR_FRESH_DB=1 drops and reloads the database first.
set -euo pipefail
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
RUN="$ROOT/.run"
WEB_PORT=8080 FCGI_PORT=9000 FTP_PORT=2121
mkdir -p "$RUN/ftp/DynamicFormTemplates"

dotnet build "$ROOT/src/App.vbproj" -nologo -v q
dotnet build "$ROOT/stubs/SignIn/SignIn.vbproj" -nologo -v q

# Database: the role and database emr, loaded from src/App_Data/EMR.sql when new.
pg_ctlcluster "$(ls /etc/postgresql | sort -V | tail -1)" main start 2>/dev/null || true
for i in $(seq 30); do su postgres -c "pg_isready -q" && break; sleep 1; done
psql_su() { su postgres -c "psql -qtAX $*"; }
[ "$(psql_su "-c \"SELECT 1 FROM pg_roles WHERE rolname='emr'\"")" = 1 ] || psql_su "-c \"CREATE ROLE emr LOGIN PASSWORD 'emr'\""
if [ "${EMR_FRESH_DB:-0}" = 1 ]; then psql_su "-c 'DROP DATABASE IF EXISTS emr WITH (FORCE)'"; fi
if [ "$(psql_su "-c \"SELECT 1 FROM pg_database WHERE datname='emr'\"")" != 1 ]; then
  psql_su "-c 'CREATE DATABASE emr OWNER emr'"
  PGPASSWORD=emr psql -qX -v ON_ERROR_STOP=1 -h 127.0.0.1 -U emr -d emr -f "$ROOT/src/App_Data/EMR.sql" >/dev/null
fi

stop() { [ -f "$RUN/$1.pid" ] && kill "$(cat "$RUN/$1.pid")" 2>/dev/null || true; rm -f "$RUN/$1.pid"; }

# FTP server for image uploads, serving the folder nginx serves as /images/.
stop ftp
nohup /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p "$FTP_PORT" -w -d "$RUN/ftp" -u emrftp -P emrftp -r 60000-60100 >"$RUN/ftp.log" 2>&1 &
echo $! >"$RUN/ftp.pid"

# ASP.NET on Mono behind nginx.
stop fastcgi
nohup fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:$FCGI_PORT >"$RUN/fastcgi.log" 2>&1 &
echo $! >"$RUN/fastcgi.pid"
cat >"$RUN/nginx.conf" <<CONF
user root;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
  access_log $RUN/nginx-access.log;
  client_max_body_size 20m;
  server {
    listen 127.0.0.1:$WEB_PORT;
    root $ROOT/src;
    location /images/ { alias $RUN/ftp/; }
    location ~* ^/(App_Data|bin)/ { return 404; }
    location / {
      fastcgi_pass 127.0.0.1:$FCGI_PORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
    }
  }
}
CONF
[ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -s quit 2>/dev/null || true
sleep 1
nginx -c "$RUN/nginx.conf"

PAGE="http://127.0.0.1:$WEB_PORT/EMR/EMRIPDynamicPageGenerationMaster.aspx"
for i in $(seq 60); do
  code=$(curl -s -o /dev/null -w '%{http_code}' "$PAGE" || true)
  [ "$code" = 302 ] && break; sleep 1
done
echo "Sign in (stand-in): http://127.0.0.1:$WEB_PORT/Login.aspx"
echo "Designer page:      $PAGE"
