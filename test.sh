#!/bin/bash
# Starts the site on a fresh database (src/App_Data/emr.db is made anew) at a loopback port,
# runs the tests against it and stops the site.
set -e
root=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-8090}
rm -f "$root/src/App_Data/emr.db"
"$root/start.sh" "$port" > "$root/tests/site.log" 2>&1 &
site=$!
trap 'kill $site; wait $site' EXIT
for i in $(seq 120); do
    curl -sf -o /dev/null "http://127.0.0.1:$port/Login.aspx" && break
    sleep 1
done
SITE_URL=http://127.0.0.1:$port/ SITE_DB=$root/src/App_Data/emr.db dotnet test "$root/tests"
