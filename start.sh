#!/usr/bin/env bash
# Builds the site and serves it on 127.0.0.1:$PORT (default 8080): PostgreSQL with the schema,
# fastcgi-mono-server4 for src/ and nginx in front. `bash start.sh stop` stops the site.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
RUN=/tmp/crm-site-$PORT
SITE=$PWD/src

stop() {
    [ -f "$RUN/nginx.pid" ] && kill "$(cat "$RUN/nginx.pid")" 2>/dev/null || true
    [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
    rm -f "$RUN"/*.pid
}
stop
[ "$1" = stop ] && exit 0

dotnet build src/App.vbproj -nologo -v q

pg_isready -q -h 127.0.0.1 || service postgresql start
psql_admin() { su postgres -c "psql -qtAc \"$1\""; }
[ "$(psql_admin "SELECT 1 FROM pg_roles WHERE rolname = 'crm'")" = 1 ] || psql_admin "CREATE ROLE crm LOGIN PASSWORD 'crm'"
[ "$(psql_admin "SELECT 1 FROM pg_database WHERE datname = 'crm'")" = 1 ] || psql_admin "CREATE DATABASE crm OWNER crm"
PGPASSWORD=crm psql -q -h 127.0.0.1 -U crm -d crm -f src/App_Data/schema.sql

mkdir -p "$RUN/tmp"
fastcgi-mono-server4 /applications=/:"$SITE" /socket=tcp:127.0.0.1:"$FASTCGI_PORT" > "$RUN/fastcgi.log" 2>&1 &
echo $! > "$RUN/fastcgi.pid"
cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx.log;
events {}
http {
    access_log off;
    client_body_temp_path $RUN/tmp/body;
    fastcgi_temp_path $RUN/tmp/fastcgi;
    proxy_temp_path $RUN/tmp/proxy;
    uwsgi_temp_path $RUN/tmp/uwsgi;
    scgi_temp_path $RUN/tmp/scgi;
    server {
        listen 127.0.0.1:$PORT;
        root $SITE;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF
nginx -c "$RUN/nginx.conf"

URL=http://127.0.0.1:$PORT/CRM/CRMBusinessHours.aspx
for i in $(seq 60); do
    curl -sf -o /dev/null "$URL" && break
    sleep 1
done
echo "Site: $URL"
