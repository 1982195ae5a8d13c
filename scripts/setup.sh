#!/bin/bash
# Installs what the program needs where it is missing, starts PostgreSQL with the schema and the
# printer stand-in, and builds the program.
set -e
cd "$(dirname "$0")/.."
missing=""
for p in mono-complete xvfb xauth fonts-ipafont-gothic postgresql cups printer-driver-cups-pdf; do
    dpkg -s $p >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
service postgresql start >/dev/null
sql() { su postgres -c "psql -qtAc \"$1\""; }
[ "$(sql "SELECT 1 FROM pg_roles WHERE rolname = 'h5015sk'")" = 1 ] || sql "CREATE ROLE h5015sk LOGIN PASSWORD 'h5015sk'"
[ "$(sql "SELECT 1 FROM pg_database WHERE datname = 'mate'")" = 1 ] || sql "CREATE DATABASE mate OWNER h5015sk"
PGOPTIONS="-c client_min_messages=warning" PGPASSWORD=h5015sk psql -q -h localhost -U h5015sk -d mate -f src/schema.sql
bash stubs/printer.sh
dotnet build -v q -nologo src/H5015SK.vbproj
