#!/usr/bin/env bash
# Builds the site, starts PostgreSQL, creates the database and loads its schema where they are
# not there yet, then serves the page through fastcgi-mono-server4 behind nginx until stopped.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p .run
dotnet build src/App.vbproj -nologo -v quiet

pg_ctlcluster 15 main status >/dev/null || pg_ctlcluster 15 main start
as_postgres() { (cd / && runuser -u postgres -- psql -qtAc "$1"); }
[ "$(as_postgres "SELECT 1 FROM pg_roles WHERE rolname = 'cas'")" = 1 ] || as_postgres "CREATE ROLE cas LOGIN PASSWORD 'cas'"
[ "$(as_postgres "SELECT 1 FROM pg_database WHERE datname = 'cas'")" = 1 ] || as_postgres "CREATE DATABASE cas OWNER cas"
export PGPASSWORD=cas
[ "$(psql -h 127.0.0.1 -U cas -d cas -qtAc "SELECT to_regclass('ds_dep_config') IS NOT NULL")" = t ] ||
    psql -h 127.0.0.1 -U cas -d cas -q -v ON_ERROR_STOP=1 -f src/App_Data/DischargeSummary.sql

trap 'kill $(jobs -p) 2>/dev/null' EXIT
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 &
nginx -p "$PWD" -c nginx.conf &
echo "Serving http://127.0.0.1:8080/DischargeSummary/DSDepWiseHtmlRptSettings.aspx"
wait -n
