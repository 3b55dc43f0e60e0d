#!/usr/bin/env bash
# Starts MariaDB, creates the database anew, builds the site and serves it at http://127.0.0.1:8080/
set -euo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd)
RUN=$ROOT/.run
mkdir -p "$RUN"

if ! mysqladmin ping >/dev/null 2>&1; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
    nohup mysqld_safe >"$RUN/mysqld.log" 2>&1 &
    for i in $(seq 60); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
fi
mysql <<SQL
DROP DATABASE IF EXISTS posreport;
CREATE DATABASE posreport CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'posreport'@'127.0.0.1' IDENTIFIED BY 'posreport';
GRANT ALL ON posreport.* TO 'posreport'@'127.0.0.1';
SQL
cat "$ROOT/db/schema.sql" "$ROOT/stubs/sampledata.sql" | mysql posreport

dotnet build "$ROOT/src/App.vbproj" -nologo -v q

# The export finds the style sheet by an upper-cased path, as on a Windows server, so the site is
# served from an upper-case path.
ln -sfn "$ROOT/src" /SALEREPORT
for name in nginx fastcgi; do
    [ -f "$RUN/$name.pid" ] && kill "$(cat "$RUN/$name.pid")" 2>/dev/null || true
done
sleep 1
MONO_IOMAP=all nohup fastcgi-mono-server4 /applications=/:/SALEREPORT/ /socket=tcp:127.0.0.1:9000 >"$RUN/fastcgi.log" 2>&1 &
echo $! >"$RUN/fastcgi.pid"
cat >"$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:8080;
        root /SALEREPORT;
        location / {
            fastcgi_pass 127.0.0.1:9000;
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
        }
    }
}
CONF
nginx -c "$RUN/nginx.conf"
for i in $(seq 120); do
    curl -sf -o /dev/null http://127.0.0.1:8080/LinkOtherSystemReports/Report_ProductDetailInFlexible.aspx && exit 0
    sleep 1
done
echo "The site did not answer; see $RUN/fastcgi.log" >&2
exit 1
