#!/usr/bin/env bash
# Starts the site on 127.0.0.1: the SQL Server stand-in (port 1433), fastcgi-mono-server4 (port 9000) and
# nginx (PORT, default 8080); stops all three when it is stopped. DB is the SQLite file (default
# src/App_Data/app.db), made from src/App_Data/schema.sql when it is missing. Build first (see README).
set -eu
root=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-8080}
db=${DB:-$root/src/App_Data/app.db}
run=$(mktemp -d)
[ -f "$db" ] || sqlite3 "$db" < "$root/src/App_Data/schema.sql"
pids=()
trap 'kill "${pids[@]}" 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
dotnet "$root/stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll" 1433 "$db" & pids+=($!)
MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$root/src/" /socket=tcp:127.0.0.1:9000 & pids+=($!)
cat > "$run/nginx.conf" <<CONF
worker_processes 1;
pid $run/nginx.pid;
events { worker_connections 64; }
http {
    access_log off;
    client_body_temp_path $run;
    fastcgi_temp_path $run;
    server {
        listen 127.0.0.1:$port;
        root $root/src;
        location / {
            fastcgi_pass 127.0.0.1:9000;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
nginx -e stderr -c "$run/nginx.conf" -g 'daemon off;' & pids+=($!)
echo "Site: http://127.0.0.1:$port/admin/passwordgenerator/default.aspx"
wait
