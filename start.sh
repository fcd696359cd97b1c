#!/usr/bin/env bash
# Installs what is missing, builds, starts PostgreSQL, fastcgi-mono-server4 and nginx on 127.0.0.1:8080.
# "bash start.sh test" then runs the tests against the started site.
set -euo pipefail
cd "$(dirname "$0")"
top=$PWD
export MSBUILDDISABLENODEREUSE=1 UseSharedCompilation=false

packages="mono-complete mono-fastcgi-server4 nginx-light postgresql binutils-mingw-w64-x86-64"
[ "${1:-}" = test ] && packages="$packages chromium chromium-driver"
if ! dpkg -s $packages >/dev/null 2>&1; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $packages >/dev/null
fi

dotnet build src/App.vbproj -nologo -v q

# The page's scripts and stylesheets from npm, where the page links them.
npm ci --no-audit --no-fund --loglevel=error
mkdir -p src/js/lib src/CSS src/jqueryui/css/cupertino
cp node_modules/jquery/dist/jquery.min.js node_modules/jquery-ui-dist/jquery-ui.min.js \
  node_modules/php-date-formatter/js/php-date-formatter.min.js node_modules/jquery-mousewheel/jquery.mousewheel.min.js \
  node_modules/jquery-datetimepicker/build/jquery.datetimepicker.min.js src/js/lib/
cp node_modules/jquery-datetimepicker/build/jquery.datetimepicker.min.css src/CSS/jquery.datetimepicker.css
cp -r node_modules/jquery-ui-themes/themes/cupertino/images src/jqueryui/css/cupertino/
cp node_modules/jquery-ui-themes/themes/cupertino/jquery-ui.css src/jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css

service postgresql start
su postgres -c "psql -tAc \"SELECT 1 FROM pg_roles WHERE rolname = 'mews'\"" | grep -q 1 ||
  su postgres -c "psql -qc \"CREATE ROLE mews LOGIN PASSWORD 'mews'\""
[ "${1:-}" = test ] && su postgres -c "dropdb --force --if-exists mews"
if ! su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'mews'\"" | grep -q 1; then
  su postgres -c "createdb -O mews mews"
  PGPASSWORD=mews psql -q -h localhost -U mews mews -f db/schema.sql
fi

mkdir -p run
pkill -f fastcgi-mono-server4 || true
pkill -f "nginx -c .*/run/nginx.conf" || true
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$top/src/" /socket=tcp:127.0.0.1:9000 >run/fastcgi.log 2>&1 &
cat >run/nginx.conf <<CONF
daemon off;
pid $top/run/nginx.pid;
error_log $top/run/nginx-error.log;
events {}
http {
  access_log off;
  client_body_temp_path $top/run/body;
  fastcgi_temp_path $top/run/fastcgi;
  proxy_temp_path $top/run/proxy;
  uwsgi_temp_path $top/run/uwsgi;
  scgi_temp_path $top/run/scgi;
  server {
    listen 127.0.0.1:8080;
    root $top/src;
    location / {
      fastcgi_pass 127.0.0.1:9000;
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
    }
  }
}
CONF
nohup nginx -c "$top/run/nginx.conf" >run/nginx.log 2>&1 &

url="http://127.0.0.1:8080/NS/MEWSChart.aspx"
for i in $(seq 60); do
  curl -sf -o /dev/null "$url" && break
  sleep 2
done
curl -sf -o /dev/null "$url"
echo "MEWS chart: $url?Pt_No=PATIENT&IpNo=ADMISSION&DoCode=DOCTOR"

if [ "${1:-}" = test ]; then
  dotnet test tests/Tests.vbproj -nologo
fi
