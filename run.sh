#!/usr/bin/env bash
# ./run.sh test: installs what is missing, loads the database, builds and runs the tests against the site.
# ./run.sh start: the same up to the build, then serves the site until stopped.
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8080} FCGI_PORT=${FCGI_PORT:-9000} RUN_DIR=${RUN_DIR:-/tmp/pharmacy-site}

command -v mono fastcgi-mono-server4 nginx >/dev/null && [ -x /usr/lib/postgresql/15/bin/postgres ] ||
    { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y mono-devel mono-fastcgi-server4 nginx-light postgresql; }
# Wait until the server answers, starting it while none runs: a pid file left by a killed server can name
# a live process and fool pg_ctlcluster, and a server that is still starting or stopping refuses connections.
for try in $(seq 30); do
    pg_isready -q && break
    pgrep -x -r R,S,D postgres >/dev/null || { rm -f /var/lib/postgresql/15/main/postmaster.pid /var/run/postgresql/.s.PGSQL.5432.lock
        pg_ctlcluster 15 main start || tail -n 20 /var/log/postgresql/postgresql-15-main.log; }
    sleep 1
done
runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 -c "DROP DATABASE IF EXISTS pharmacy WITH (FORCE)" \
    -c "DROP ROLE IF EXISTS pharmacy" -c "CREATE ROLE pharmacy LOGIN PASSWORD 'pharmacy'" -c "CREATE DATABASE pharmacy OWNER pharmacy"
PGPASSWORD=pharmacy psql -h localhost -U pharmacy -d pharmacy -q -v ON_ERROR_STOP=1 -f db/schema.sql -f db/data.sql
dotnet build src/App.vbproj -nologo -v q

mkdir -p "$RUN_DIR"
sed "s|@PORT@|$PORT|; s|@FCGI_PORT@|$FCGI_PORT|; s|@RUN_DIR@|$RUN_DIR|g" conf/nginx.conf > "$RUN_DIR/nginx.conf"
export MONO_IOMAP=all
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:$FCGI_PORT > "$RUN_DIR/fastcgi.log" 2>&1 &
nginx -c "$RUN_DIR/nginx.conf" &
trap 'kill $(jobs -p) 2>/dev/null' EXIT
export SITE_URL=http://127.0.0.1:$PORT
curl -sf -o /dev/null --retry 60 --retry-all-errors --retry-delay 1 "$SITE_URL/Login.aspx"

if [ "${1:-}" = start ]; then
    echo "Sign in at $SITE_URL/Login.aspx"
    wait
else
    dotnet test tests/Tests.vbproj -nologo
fi
