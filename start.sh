#!/usr/bin/env bash
# Builds the page and starts it: PostgreSQL (schema loaded into a new database), the FTP server for
# attachments (user eclaim, password eclaim, as the hospital settings row has it), fastcgi-mono-server4
# and nginx, all on 127.0.0.1. Run again to restart.
set -e
cd "$(dirname "$0")"
root=$PWD/src
run=/tmp/eclaim
mkdir -p $run/ftp/EclaimSubDocs "$root/ReportFolder" "$root/Insurance/ReportFolder" "$root/DHALog" "$root/XML"
dotnet build src/App.vbproj -nologo -v q

pg_ctlcluster 15 main start >/dev/null 2>&1 || true
if ! su postgres -c "psql -tAc \"select 1 from pg_database where datname='eclaim'\"" | grep -q 1; then
    su postgres -c "psql -q -c \"create role eclaim login password 'eclaim'\"" 2>/dev/null || true
    su postgres -c "createdb -O eclaim eclaim"
    PGPASSWORD=eclaim psql -q -h 127.0.0.1 -U eclaim -d eclaim -v ON_ERROR_STOP=1 -f src/App_Data/eclaim.sql
fi

pkill -f fastcgi-mono-server4 2>/dev/null || true
pkill -f "pyftpdlib -i 127.0.0.1" 2>/dev/null || true
[ -f $run/nginx.pid ] && kill "$(cat $run/nginx.pid)" 2>/dev/null || true
sleep 1
nohup /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -u eclaim -P eclaim -w -d $run/ftp > $run/ftp.log 2>&1 &
MONO_IOMAP=all nohup fastcgi-mono-server4 /applications=/:"$root" /socket=tcp:127.0.0.1:9000 > $run/fastcgi.log 2>&1 &
cat > $run/nginx.conf <<CONF
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    access_log $run/nginx-access.log;
    client_body_temp_path $run;
    fastcgi_temp_path $run;
    client_max_body_size 20m;
    server {
        listen 127.0.0.1:8080;
        root $root;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:9000;
        }
        location /Docs/ {
            alias $run/ftp/;
        }
    }
}
CONF
nginx -c $run/nginx.conf
for i in $(seq 60); do
    curl -sf -o /dev/null http://127.0.0.1:8080/SignIn.aspx && break
    sleep 1
done
echo "E-claim page: http://127.0.0.1:8080/Insurance/EClaim.aspx (sign in first: http://127.0.0.1:8080/SignIn.aspx)"
