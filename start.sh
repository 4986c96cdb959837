#!/bin/bash
# Serves the site at http://127.0.0.1:PORT/ in the foreground (PORT: first argument, else $PORT, else 8080);
# Ctrl+C stops it. Builds src/App.vbproj, installs the npm packages of src/package.json and makes
# src/App_Data/emr.db from src/App_Data/schema.sql where it is missing.
set -e
root=$(cd "$(dirname "$0")" && pwd)
site=$root/src
port=${1:-${PORT:-8080}}
fastcgi_port=$((port + 1))
run=$(mktemp -d) && chmod 755 "$run"
dotnet build -v q "$site/App.vbproj"
(cd "$site" && npm install --no-audit --no-fund)
mkdir -p "$site/CSS"
cp "$site/node_modules/jquery-datetimepicker/jquery.datetimepicker.css" "$site/CSS/"
[ -f "$site/App_Data/emr.db" ] || sqlite3 "$site/App_Data/emr.db" < "$site/App_Data/schema.sql"
ln -sf ../stubs/Login.aspx "$site/Login.aspx"
sed -e "s#@RUN@#$run#g; s#@SITE@#$site#g; s#@PORT@#$port#g; s#@FASTCGI_PORT@#$fastcgi_port#g" \
    "$root/stubs/nginx.conf" > "$run/nginx.conf"
export PATH="$root/stubs:$PATH"
trap 'kill $(jobs -p) 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
fastcgi-mono-server4 /applications=/:"$site" /socket=tcp:127.0.0.1:$fastcgi_port &
nginx -c "$run/nginx.conf" &
echo "Serving http://127.0.0.1:$port/"
wait -n
