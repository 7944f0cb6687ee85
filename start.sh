#!/bin/sh
# Builds the site and serves it on http://127.0.0.1:${PORT:-8080}/ through nginx and
# fastcgi-mono-server4, in the foreground; SITE (default src) is the site's folder.
set -e
cd "$(dirname "$0")"
SITE=$(realpath "${SITE:-src}")
PORT=${PORT:-8080}
dotnet build "$SITE/App.vbproj" -nologo -v q
[ -f "$SITE/App_Data/ClientContactType.db" ] || sqlite3 "$SITE/App_Data/ClientContactType.db" < "$SITE/App_Data/ClientContactType.sql"
RUN=$(mktemp -d)
cat > "$RUN/nginx.conf" <<CONF
daemon off;
pid $RUN/nginx.pid;
error_log $RUN/error.log;
events {}
http {
	access_log off;
	client_body_temp_path $RUN;
	fastcgi_temp_path $RUN;
	server {
		listen 127.0.0.1:$PORT;
		location / {
			include /etc/nginx/fastcgi_params;
			fastcgi_param PATH_INFO "";
			fastcgi_param SCRIPT_FILENAME $SITE\$fastcgi_script_name;
			fastcgi_pass 127.0.0.1:$((PORT + 1));
		}
	}
}
CONF
fastcgi-mono-server4 /applications=/:"$SITE" /socket=tcp:127.0.0.1:$((PORT + 1)) &
MONO=$!
nginx -c "$RUN/nginx.conf" &
NGINX=$!
trap 'kill $MONO $NGINX 2>/dev/null; rm -rf "$RUN"' EXIT INT TERM
echo "Serving http://127.0.0.1:$PORT/Admin/ClientContactTypelist.aspx"
wait
