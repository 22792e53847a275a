#!/usr/bin/env bash
# Builds and runs the tests against the served site: starts PostgreSQL and the site in the
# background through start.sh, waits for the page, runs dotnet test, then stops the site, and
# PostgreSQL too where it was not running before.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p .run
database_was_running=$(pg_ctlcluster 15 main status >/dev/null && echo yes || echo no)
setsid ./start.sh > .run/site.log 2>&1 &
site=$!
trap 'kill -- -$site 2>/dev/null; wait $site 2>/dev/null || true; [ $database_was_running = yes ] || pg_ctlcluster 15 main stop' EXIT
for _ in $(seq 120); do
    curl -sf -o /dev/null http://127.0.0.1:8080/DischargeSummary/DSDepWiseHtmlRptSettings.aspx && break
    kill -0 $site 2>/dev/null || { cat .run/site.log; exit 1; }
    sleep 1
done
dotnet test tests/Tests.vbproj
