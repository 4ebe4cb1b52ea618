#!/usr/bin/env bash
# Starts (or stops) the site on 127.0.0.1: nginx in front of fastcgi-mono-server4, which serves site/.
#   ./site.sh start | stop
# Settings: PORT (8080) is the address's port, FCGI_PORT (9000) the one nginx uses to reach Mono.
# The database site/App_Data/PostSurgery.db is created from db/schema.sql when it is missing.
set -eu
top=$(cd "$(dirname "$0")" && pwd)
run="$top/run"
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-9000}

stop() {
  [ -f "$run/nginx.pid" ] && kill "$(cat "$run/nginx.pid")" 2>/dev/null || true
  [ -f "$run/fcgi.pid" ] && kill "$(cat "$run/fcgi.pid")" 2>/dev/null || true
  rm -f "$run/nginx.pid" "$run/fcgi.pid"
}

start() {
  stop
  mkdir -p "$run/tmp" "$top/site/App_Data"
  [ -f "$top/site/App_Data/PostSurgery.db" ] || sqlite3 "$top/site/App_Data/PostSurgery.db" < "$top/db/schema.sql"
  modules="$top/node_modules"
  cat > "$run/nginx.conf" <<CONF
worker_processes 1;
user root;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events { worker_connections 64; }
http {
    include /etc/nginx/mime.types;
    access_log $run/nginx-access.log;
    client_body_temp_path $run/tmp/body;
    proxy_temp_path $run/tmp/proxy;
    fastcgi_temp_path $run/tmp/fastcgi;
    server {
        listen 127.0.0.1:$PORT;
        root $top/site;
        location = /Scripts/jquery.min.js { alias $modules/jquery/dist/jquery.min.js; }
        location = /Scripts/jquery-ui.min.js { alias $modules/jquery-ui/dist/jquery-ui.min.js; }
        location = /Scripts/php-date-formatter.min.js { alias $modules/php-date-formatter/js/php-date-formatter.min.js; }
        location = /Scripts/jquery.mousewheel.min.js { alias $modules/jquery-mousewheel/jquery.mousewheel.min.js; }
        location = /Scripts/jquery.datetimepicker.min.js { alias $modules/jquery-datetimepicker/build/jquery.datetimepicker.min.js; }
        location = /jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css { alias $modules/jquery-ui/dist/themes/cupertino/jquery-ui.min.css; }
        location /jqueryui/css/cupertino/images/ { alias $modules/jquery-ui/dist/themes/cupertino/images/; }
        location = /CSS/jquery.datetimepicker.css { alias $modules/jquery-datetimepicker/build/jquery.datetimepicker.min.css; }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
CONF
  nohup fastcgi-mono-server4 /applications=/:"$top/site" /socket=tcp:127.0.0.1:"$FCGI_PORT" /printlog=True > "$run/fcgi.log" 2>&1 &
  echo $! > "$run/fcgi.pid"
  nginx -c "$run/nginx.conf"
  for _ in $(seq 1 120); do
    curl -s "http://127.0.0.1:$PORT/SignIn.axd" | grep -q "Sign in" && { echo "site: http://127.0.0.1:$PORT/"; return 0; }
    sleep 1
  done
  echo "site did not start; see $run/fcgi.log" >&2
  return 1
}

"${1:-start}"
