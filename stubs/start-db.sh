#!/bin/bash
# Stand-in for the Oracle server: starts Debian's PostgreSQL cluster, makes role and database
# h2162mtf (password h2162mtf) when missing, and (re)loads stubs/nvl.sql and src/schema.sql,
# which drops and recreates the tables: every run gives a clean database. Runs as root.
set -euo pipefail
cd "$(dirname "$0")/.."

ver=$(ls /usr/lib/postgresql | sort -V | tail -n 1)
pg_lsclusters -h | grep -q "^$ver main .* online" || pg_ctlcluster "$ver" main start

pg() { runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qtA "$@"; }
[ "$(pg -c "SELECT 1 FROM pg_roles WHERE rolname = 'h2162mtf'")" = 1 ] ||
    pg -c "CREATE ROLE h2162mtf LOGIN PASSWORD 'h2162mtf'"
[ "$(pg -c "SELECT 1 FROM pg_database WHERE datname = 'h2162mtf'")" = 1 ] ||
    pg -c "CREATE DATABASE h2162mtf OWNER h2162mtf ENCODING 'UTF8' TEMPLATE template0"

export PGPASSWORD=h2162mtf PGOPTIONS="-c client_min_messages=warning"
for f in stubs/nvl.sql src/schema.sql; do
    psql -v ON_ERROR_STOP=1 -q -h localhost -U h2162mtf -d h2162mtf -f "$f"
done
echo "PostgreSQL $ver: database h2162mtf ready"
