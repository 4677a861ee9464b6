#!/usr/bin/env bash
# Builds the page, makes sure PostgreSQL and the emr database are there, then serves the site
# (fastcgi-mono-server4 behind nginx) until Ctrl-C. Ports: WEB_PORT (8080), FCGI_PORT (9000).
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
WEB_PORT=${WEB_PORT:-8080}
FCGI_PORT=${FCGI_PORT:-9000}

dotnet build "$ROOT/src/App.vbproj" -nologo -v q -clp:ErrorsOnly
dotnet build "$ROOT/stubs/Stubs.vbproj" -nologo -v q -clp:ErrorsOnly

if ! pg_lsclusters -h | grep -q online; then
  pg_ctlcluster "$(pg_lsclusters -h | awk 'NR==1 {print $1}')" main start
fi
if [ -z "$(su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'emr'\"")" ]; then
  su postgres -c "psql -qc \"CREATE ROLE emr LOGIN PASSWORD 'emr'\"" 2>/dev/null || true
  su postgres -c "createdb -O emr emr"
  PGPASSWORD=emr psql -h 127.0.0.1 -U emr -d emr -q -v ON_ERROR_STOP=1 -f "$ROOT/db/schema.sql" -f "$ROOT/db/demo.sql"
fi

RUN=$(mktemp -d)
chmod 755 "$RUN"
cat > "$RUN/nginx.conf" <<CONF
daemon off;
pid $RUN/nginx.pid;
error_log $RUN/error.log;
events {}
http {
  include /etc/nginx/mime.types;
  access_log off;
  client_body_temp_path $RUN;
  fastcgi_temp_path $RUN;
  client_body_buffer_size 1m;
  server {
    listen 127.0.0.1:$WEB_PORT;
    root $ROOT/src;
    location ~* ^/img/(.*)\$ { alias $ROOT/src/Img/\$1; }
    location / {
      fastcgi_pass 127.0.0.1:$FCGI_PORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
CONF

MONO_IOMAP=all fastcgi-mono-server4 --applications=/:"$ROOT/src" --socket=tcp:127.0.0.1:$FCGI_PORT &
FCGI=$!
nginx -c "$RUN/nginx.conf" &
NGINX=$!
trap 'kill $NGINX $FCGI 2>/dev/null; wait; rm -rf "$RUN"' EXIT
trap 'exit 0' INT TERM

PAGE="/DischargeSummary/DSConsult.aspx?pt_no=P1001&IpNo=IP01&DoCode=D01&AdmitDate=01/12/2026&CvSlno=1"
echo "Open: http://127.0.0.1:$WEB_PORT/Login.aspx?UserCode=U01&UserName=Demo&HoCode=H1&DoCode=D01&ReturnUrl=$(python3 -c 'import sys,urllib.parse;print(urllib.parse.quote(sys.argv[1],safe=""))' "$PAGE")"
echo "Ctrl-C stops both servers."
wait
