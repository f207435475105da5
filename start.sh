#!/usr/bin/env bash
# Installs what is missing, builds the site, starts PostgreSQL with the schema and sample rows,
# Mono's FastCGI server and nginx on 127.0.0.1:8080, and prints the pages' addresses.
set -euo pipefail
cd "$(dirname "$0")"
if ! command -v fastcgi-mono-server4 >/dev/null || ! command -v x86_64-w64-mingw32-windres >/dev/null \
    || ! command -v nginx >/dev/null || ! command -v pg_ctlcluster >/dev/null; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete mono-fastcgi-server4 nginx-light \
        postgresql binutils-mingw-w64-x86-64 >/dev/null
fi
(cd src && npm install --no-audit --no-fund --silent && dotnet build -nologo -v q)

cluster=$(pg_lsclusters -h | awk 'NR==1 {print $1, $2}')
pg_ctlcluster $cluster start 2>/dev/null || true
su postgres -c "psql -qtc \"SELECT 1 FROM pg_roles WHERE rolname = 'ward'\"" | grep -q 1 ||
    su postgres -c "psql -q -c \"CREATE ROLE ward LOGIN PASSWORD 'ward'\" -c \"CREATE DATABASE ward OWNER ward\""
PGPASSWORD=ward psql -h localhost -U ward ward -q -v ON_ERROR_STOP=1 -f src/App_Data/schema.sql -f src/App_Data/sample.sql 2>/dev/null

pkill -f fastcgi-mono-server4 || true
while pgrep -f fastcgi-mono-server4 >/dev/null; do sleep 1; done
[ -f /tmp/ward-nginx.pid ] && nginx -p "$PWD" -c conf/nginx.conf -s stop 2>/dev/null || true
nohup fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 >/tmp/ward-mono.log 2>&1 &
nginx -p "$PWD" -c conf/nginx.conf
for _ in $(seq 60); do
    curl -sf -o /dev/null "http://127.0.0.1:8080/ASP/releasebeds.aspx" && break
    sleep 2
done
echo "Release Beds, one bed:             http://127.0.0.1:8080/NS/ReleaseBeds.aspx?Pt_No=P001&IpNo=IP001"
echo "Release Beds, one by-stander bed:  http://127.0.0.1:8080/NS/ReleaseBeds.aspx?Pt_No=P002&IpNo=IP002"
echo "Release Beds, two by-stander beds: http://127.0.0.1:8080/NS/ReleaseBeds.aspx?Pt_No=P003&IpNo=IP003"
echo "Release Beds, discharged:          http://127.0.0.1:8080/NS/ReleaseBeds.aspx?Pt_No=P004&IpNo=IP004"
echo "Bed list:                          http://127.0.0.1:8080/ASP/releasebeds.aspx"
