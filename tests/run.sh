#!/usr/bin/env bash
# Builds and starts the site on its own ports, reloads the schema and demo rows, runs the tests, stops the site.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")/.." && pwd)
export WEB_PORT=${WEB_PORT:-8081} FCGI_PORT=${FCGI_PORT:-9001}
export SITE_URL=http://127.0.0.1:$WEB_PORT EMR_LOG=$ROOT/src/App_Data/Logs/ErrorLog.txt

bash "$ROOT/start.sh" > "$ROOT/tests/site.log" 2>&1 &
SITE=$!
trap 'kill $SITE 2>/dev/null; wait $SITE 2>/dev/null || true' EXIT
for _ in $(seq 120); do
  [ "$(curl -s -o /dev/null -w '%{http_code}' "$SITE_URL/Login.aspx")" = 400 ] && break
  kill -0 $SITE 2>/dev/null || { cat "$ROOT/tests/site.log"; exit 1; }
  sleep 1
done
PGPASSWORD=emr psql -h 127.0.0.1 -U emr -d emr -q -v ON_ERROR_STOP=1 -f "$ROOT/db/schema.sql" -f "$ROOT/db/demo.sql"
dotnet test "$ROOT/tests/Tests.vbproj" -nologo
