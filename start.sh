#!/usr/bin/env bash
# Builds the site folder, starts PostgreSQL with the schema loaded, serves the site under Mono
# (fastcgi-mono-server4 behind nginx) and prints the page's URL. Settings: PORT (default 8080),
# FASTCGI_PORT (default 9000).
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
SITE=$PWD/site

# The site: the page's assembly and its packages, web.config, the client libraries.
npm ci --no-audit --no-fund --loglevel=error
dotnet build src -c Release -o "$SITE/bin" -nologo -v q
mkdir -p "$SITE/App_Data" "$SITE/Scripts" "$SITE/logs"
cp src/web.config "$SITE/"
cp node_modules/jquery/dist/jquery.min.js node_modules/jquery-ui/dist/jquery-ui.min.js "$SITE/Scripts/"
cp -r node_modules/jquery-ui/dist/themes "$SITE/Scripts/"

# The database: Debian's PostgreSQL cluster, the page's role and database, the schema.
pg_ctlcluster 15 main start 2>/dev/null || pg_ctlcluster 15 main status >/dev/null
runuser -u postgres -- psql -q -tc "SELECT 1 FROM pg_roles WHERE rolname = 'cas'" | grep -q 1 ||
    runuser -u postgres -- psql -q -c "CREATE ROLE cas LOGIN PASSWORD 'cas'"
runuser -u postgres -- psql -q -tc "SELECT 1 FROM pg_database WHERE datname = 'cas'" | grep -q 1 ||
    runuser -u postgres -- psql -q -c "CREATE DATABASE cas OWNER cas"
cat src/schema.sql stubs/oracle.sql | PGPASSWORD=cas PGOPTIONS="-c client_min_messages=warning" psql -q -h 127.0.0.1 -U cas -d cas -v ON_ERROR_STOP=1

# The host: a fresh fastcgi-mono-server4 and nginx each time.
for pid in "$SITE/logs/fastcgi.pid" "$SITE/logs/nginx.pid"; do
    [ -f "$pid" ] && kill "$(cat "$pid")" 2>/dev/null || true
done
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$SITE"/ /socket=tcp:127.0.0.1:"$FASTCGI_PORT" \
    >"$SITE/logs/fastcgi.log" 2>&1 &
echo $! >"$SITE/logs/fastcgi.pid"
cat >"$SITE/logs/nginx.conf" <<CONF
pid $SITE/logs/nginx.pid;
error_log $SITE/logs/nginx-error.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$PORT;
        root $SITE;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF
nginx -c "$SITE/logs/nginx.conf"

URL=http://127.0.0.1:$PORT/IP/SearchPettyCash.aspx
for _ in $(seq 120); do
    curl -sf -o /dev/null "$URL" && break
    sleep 1
done
curl -sf -o /dev/null "$URL" || { echo "The page did not answer; see $SITE/logs." >&2; exit 1; }
echo "$URL"
