#!/bin/sh
# Serves two scratch copies (each built by start.sh) of the site on loopback ports (the second
# without permissions), runs the tests against them and stops them.
set -e
cd "$(dirname "$0")"
T=$(mktemp -d)
cp -r src "$T/site"
rm -rf "$T"/site/bin "$T"/site/obj "$T"/site/App_Data/*.db
cp -r "$T/site" "$T/denied"
sed -i 's/key="Permissions" value="[^"]*"/key="Permissions" value=""/' "$T/denied/web.config"
SITE=$T/site PORT=18080 ./start.sh > "$T/site.log" 2>&1 &
A=$!
SITE=$T/denied PORT=18090 ./start.sh > "$T/denied.log" 2>&1 &
B=$!
trap 'kill $A $B; wait; rm -rf "$T"' EXIT
export SITE_URL=http://127.0.0.1:18080/Admin/ClientContactTypelist.aspx SITE_DB=$T/site/App_Data/ClientContactType.db
export DENIED_URL=http://127.0.0.1:18090/Admin/ClientContactTypelist.aspx DENIED_DB=$T/denied/App_Data/ClientContactType.db
for i in $(seq 60); do
	curl -sf -o /dev/null "$SITE_URL" && curl -sf -o /dev/null "$DENIED_URL" && break
	sleep 2
done
dotnet test tests/Tests.vbproj
