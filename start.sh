#!/usr/bin/env bash
# Starts the CLABSI entry page: builds it (incrementally), starts PostgreSQL (its own data folder,
# schema applied when new), fastcgi-mono-server4 serving site/, and nginx in front, all on
# 127.0.0.1; then prints the page's address. stop.sh stops what this started.
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD RUN=$PWD/.run PGPORT=54320 FCGIPORT=9090 WEBPORT=8090
mkdir -p "$RUN"

dotnet build -v q -nologo src/App.vbproj
[ -d node_modules ] || npm ci
mkdir -p site/jqueryui/js site/jqueryui/css/cupertino site/js
cp node_modules/jquery/dist/jquery.min.js node_modules/jquery-ui/dist/jquery-ui.min.js site/jqueryui/js/
cp node_modules/jquery-ui-themes/themes/cupertino/jquery-ui.min.css site/jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css
cp -r node_modules/jquery-ui-themes/themes/cupertino/images site/jqueryui/css/cupertino/
# The picker with php-date-formatter 1.3.7 in place of its bundled 1.3.4, which reads 12-hour times an hour off.
cat node_modules/php-date-formatter/js/php-date-formatter.min.js node_modules/jquery-mousewheel/jquery.mousewheel.js \
    node_modules/jquery-datetimepicker/build/jquery.datetimepicker.min.js > site/js/jquery.datetimepicker.full.min.js
cp node_modules/jquery-datetimepicker/build/jquery.datetimepicker.min.css site/CSS/jquery.datetimepicker.css

# PostgreSQL won't run as root: as root, its commands run as the postgres user.
PGBIN=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)
pg() { if [ "$(id -u)" = 0 ]; then su postgres -s /bin/sh -c "$*"; else sh -c "$*"; fi; }
if [ ! -d "$RUN/pgdata" ]; then
    mkdir "$RUN/pgdata"
    [ "$(id -u)" != 0 ] || chown postgres "$RUN" "$RUN/pgdata"
    pg "$PGBIN/initdb -D $RUN/pgdata -A trust -U postgres" > "$RUN/initdb.log"
    NEW=1
fi
pg "$PGBIN/pg_ctl -D $RUN/pgdata -l $RUN/postgres.log -o '-h 127.0.0.1 -p $PGPORT -k $RUN' -w start" > /dev/null
if [ -n "${NEW:-}" ]; then
    "$PGBIN/createdb" -h 127.0.0.1 -p $PGPORT -U postgres clabsi
    "$PGBIN/psql" -q -h 127.0.0.1 -p $PGPORT -U postgres -d clabsi -v ON_ERROR_STOP=1 -f db/schema.sql
fi

MONO_IOMAP=all fastcgi-mono-server4 --applications=/:"$ROOT/site" --socket=tcp:127.0.0.1:$FCGIPORT > "$RUN/fastcgi.log" 2>&1 &
echo $! > "$RUN/fastcgi.pid"

mkdir -p "$RUN/nginx"
cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
    access_log off;
    client_body_temp_path $RUN/nginx;
    fastcgi_temp_path $RUN/nginx;
    server {
        listen 127.0.0.1:$WEBPORT;
        root $ROOT/site;
        location / {
            fastcgi_pass 127.0.0.1:$FCGIPORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
nginx -c "$RUN/nginx.conf" -p "$RUN"

URL="http://127.0.0.1:$WEBPORT/NS/NSCLABSEntryForm.aspx?Pt_No=P100&IpNo=IP200&DoCode=D7"
for _ in $(seq 60); do
    curl -sf -o /dev/null "$URL" && break
    sleep 1
done
echo "$URL"
