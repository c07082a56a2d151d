#!/usr/bin/env bash
# Builds the site and the sign-in stand-in, starts PostgreSQL (role, database and tables when missing),
# Mono's FastCGI server and nginx, and prints the address to open.
set -e
cd "$(dirname "$0")"
dotnet build stubs/Login -nologo -v q
dotnet build src -nologo -v q
pg_ctlcluster 15 main start 2>/dev/null || true
runuser -u postgres -- psql -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'nurseshome'" | grep -q 1 ||
    runuser -u postgres -- psql -qc "CREATE ROLE nurseshome LOGIN PASSWORD 'nurseshome'"
runuser -u postgres -- psql -tAc "SELECT 1 FROM pg_database WHERE datname = 'nurseshome'" | grep -q 1 ||
    runuser -u postgres -- createdb -O nurseshome nurseshome
PGOPTIONS=--client-min-messages=warning PGPASSWORD=nurseshome psql -h localhost -U nurseshome -qf src/App_Data/schema.sql nurseshome
mkdir -p run/tmp
pkill -f "fastcgi-mono-server4 /applications=/:$PWD/src" && sleep 1 || true
nginx -p "$PWD/run/" -e error.log -c "$PWD/nginx.conf" -s stop 2>/dev/null && sleep 1 || true
nohup fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 > run/fastcgi.log 2>&1 &
nginx -p "$PWD/run/" -e error.log -c "$PWD/nginx.conf"
for i in $(seq 60); do curl -sfo /dev/null http://127.0.0.1:8080/Login.aspx && break; sleep 1; done
echo "Open http://127.0.0.1:8080/Login.aspx"
