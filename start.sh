#!/usr/bin/env bash
# Builds the site and starts it on 127.0.0.1:$PORT (8080 unless set): MariaDB with the page's database,
# Mono's ASP.NET host (fastcgi-mono-server4, on port $PORT + 1) and nginx in front of it.
# Prints the page's URL. Run it again to rebuild and restart the site.
set -e
cd "$(dirname "$0")"
root=$PWD
port=${PORT:-8080}
run=$root/run
mkdir -p "$run"

dotnet build src/App.vbproj -nologo -v q
dotnet build stubs/Login/Login.vbproj -nologo -v q

mysqladmin ping >/dev/null 2>&1 || service mariadb start >/dev/null
mysql -e "CREATE DATABASE IF NOT EXISTS ersummary;
    CREATE USER IF NOT EXISTS 'ersummary'@'127.0.0.1' IDENTIFIED BY 'ersummary';
    GRANT ALL ON ersummary.* TO 'ersummary'@'127.0.0.1';"
mysql ersummary < src/App_Data/ERSummary.sql

for pid in "$run"/*.pid; do
    [ -f "$pid" ] && kill "$(cat "$pid")" 2>/dev/null || true
done
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:$((port + 1)) >"$run/mono.log" 2>&1 &
echo $! >"$run/mono.pid"
cat >"$run/nginx.conf" <<CONF
pid $run/nginx.pid;
error_log $run/nginx.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$port;
        root $root/src;
        location /javascript/ { alias /usr/share/javascript/; }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$((port + 1));
        }
    }
}
CONF
nginx -c "$run/nginx.conf"

url="http://127.0.0.1:$port/EMR/ERSummary.aspx?pt_no=P1&DoCode=D1&OPIP=OP"
for i in $(seq 60); do
    curl -s -o /dev/null "$url" && break
    sleep 1
done
echo "$url"
