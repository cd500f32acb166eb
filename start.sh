#!/usr/bin/env bash
# Starts the site from a clean checkout: installs what is missing, builds, starts PostgreSQL with the
# schema and sample data (db/ipmarking.sql, loaded when the database is new), then fastcgi-mono-server4
# behind nginx (host/nginx.conf), and prints the address to open.
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)

missing=""
for package in curl mono-devel postgresql mono-fastcgi-server4 nginx binutils-mingw-w64-x86-64; do
    dpkg -s "$package" >/dev/null 2>&1 || missing="$missing $package"
done
if [ -n "$missing" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

dotnet build src/App.vbproj -nologo -v q

version=$(ls /etc/postgresql | sort -n | tail -1)
pg_ctlcluster "$version" main start >/dev/null 2>&1 || true
for try in $(seq 60); do pg_isready -q -h 127.0.0.1 && break; sleep 1; done
pg_isready -q -h 127.0.0.1
if ! su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'fainterface'\"" | grep -q 1; then
    su postgres -c "psql -q -c \"CREATE ROLE fainterface LOGIN PASSWORD 'fainterface'\"" 2>/dev/null || true
    su postgres -c "createdb -O fainterface fainterface"
    PGPASSWORD=fainterface PGOPTIONS="-c client_min_messages=warning" psql -q -h 127.0.0.1 -U fainterface -d fainterface -f db/ipmarking.sql
fi

# A running host from an earlier start makes way for this one.
pkill -f 'fastcgi-mono-server4.exe' 2>/dev/null || true
[ -f host/nginx.pid ] && nginx -p "$root/" -c host/nginx.conf -s stop 2>/dev/null || true
mkdir -p /tmp/fainterface-nginx
nohup fastcgi-mono-server4 /applications=/:"$root" /socket=tcp:127.0.0.1:9000 > host/fastcgi.log 2>&1 &
nginx -p "$root/" -c host/nginx.conf
for try in $(seq 60); do curl -sf -o /dev/null http://127.0.0.1:8080/stubs/Login.aspx && break; sleep 1; done
curl -sf -o /dev/null http://127.0.0.1:8080/stubs/Login.aspx
echo "Open http://127.0.0.1:8080/FAInterface/IPMarking.aspx"
