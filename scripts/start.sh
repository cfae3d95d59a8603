#!/usr/bin/env bash
# Builds and starts the site: fastcgi-mono-server4 behind nginx, on 127.0.0.1 only.
#   BILLING_PORT (8080)       nginx port
#   BILLING_FCGI_PORT (9081)  fastcgi-mono-server4 port
#   BILLING_NO_BUILD=1        skip the dotnet builds
#   BILLING_RESET_DB=1        recreate src/App_Data/billing.db
set -euo pipefail
ROOT=$(cd "$(dirname "$0")/.." && pwd)
RUN=$ROOT/.run
PORT=${BILLING_PORT:-8080}
FCGI_PORT=${BILLING_FCGI_PORT:-9081}
export DOTNET_NOLOGO=1 DOTNET_CLI_TELEMETRY_OPTOUT=1 MONO_IOMAP=all

bash "$ROOT/scripts/setup.sh"
bash "$ROOT/scripts/stop.sh"

if [ "${BILLING_NO_BUILD:-}" != 1 ]; then
  dotnet build "$ROOT/stubs/SignIn/SignIn.vbproj" -c Release -nologo -v q </dev/null
  dotnet build "$ROOT/src/App.vbproj" -c Release -nologo -v q </dev/null
fi
[ -f "$ROOT/src/bin/App.dll" ] || { echo "src/bin/App.dll is missing" >&2; exit 1; }

# Database: made from the schema and sample data when absent.
DB=$ROOT/src/App_Data/billing.db
SQL=$ROOT/BusinessLayer/Database
mkdir -p "$ROOT/src/App_Data"
[ "${BILLING_RESET_DB:-}" = 1 ] && rm -f "$DB"
if [ ! -f "$DB" ]; then
  rm -f "$DB.new"
  cat "$SQL/schema.sql" "$SQL/sample-data.sql" | sqlite3 -bail "$DB.new"
  mv "$DB.new" "$DB"
fi

mkdir -p "$RUN/tmp"
rm -f "$RUN"/*.log
cd "$ROOT/src"
setsid fastcgi-mono-server4 --applications="/:$ROOT/src" --socket="tcp:127.0.0.1:$FCGI_PORT" \
  --logfile="$RUN/fastcgi.log" --loglevels=Standard </dev/null >"$RUN/fastcgi.out" 2>&1 &
echo $! >"$RUN/fastcgi.pid"

cat >"$RUN/nginx.conf" <<CONF
worker_processes 1;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log warn;
events { worker_connections 256; }
http {
  include /etc/nginx/mime.types;
  default_type application/octet-stream;
  access_log $RUN/nginx-access.log;
  client_body_temp_path $RUN/tmp/body;
  fastcgi_temp_path $RUN/tmp/fastcgi;
  proxy_temp_path $RUN/tmp/proxy;
  uwsgi_temp_path $RUN/tmp/uwsgi;
  scgi_temp_path $RUN/tmp/scgi;
  client_max_body_size 8m;
  client_body_buffer_size 1m;
  server {
    listen 127.0.0.1:$PORT;
    server_name localhost;
    location /javascript/ { alias /usr/share/javascript/; }
    location = / { return 302 /billing.aspx; }
    location ~* ^/(bin|obj|App_Data|ASP)(/|$) { return 404; }
    location ~* \.(vb|vbproj|config|pdb|dll|sql|db)$ { return 404; }
    location / {
      fastcgi_pass 127.0.0.1:$FCGI_PORT;
      fastcgi_param SCRIPT_NAME \$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME $ROOT/src\$fastcgi_script_name;
      fastcgi_param PATH_TRANSLATED $ROOT/src\$fastcgi_script_name;
      fastcgi_param QUERY_STRING \$query_string;
      fastcgi_param REQUEST_METHOD \$request_method;
      fastcgi_param CONTENT_TYPE \$content_type;
      fastcgi_param CONTENT_LENGTH \$content_length;
      fastcgi_param REQUEST_URI \$request_uri;
      fastcgi_param DOCUMENT_URI \$document_uri;
      fastcgi_param DOCUMENT_ROOT $ROOT/src;
      fastcgi_param SERVER_PROTOCOL \$server_protocol;
      fastcgi_param GATEWAY_INTERFACE CGI/1.1;
      fastcgi_param SERVER_SOFTWARE nginx;
      fastcgi_param REMOTE_ADDR \$remote_addr;
      fastcgi_param REMOTE_PORT \$remote_port;
      fastcgi_param SERVER_ADDR \$server_addr;
      fastcgi_param SERVER_PORT \$server_port;
      fastcgi_param SERVER_NAME \$server_name;
      fastcgi_param HTTP_HOST \$host:\$server_port;
    }
  }
}
CONF
nginx -p "$RUN/" -c "$RUN/nginx.conf" -e "$RUN/nginx-error.log"

# Wait until the application answers (its first request starts ASP.NET).
for i in $(seq 1 90); do
  if exec 3<>"/dev/tcp/127.0.0.1/$PORT" 2>/dev/null; then
    printf 'GET /signin.aspx HTTP/1.0\r\nHost: 127.0.0.1\r\n\r\n' >&3
    line=; read -r -t 60 line <&3 || true
    exec 3>&-
    case "$line" in *" 200 "*) echo "Site running at http://127.0.0.1:$PORT/"; exit 0;; esac
  fi
  kill -0 "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || break
  sleep 1
done
echo "The site did not answer; see $RUN/*.log and $RUN/fastcgi.out" >&2
exit 1
