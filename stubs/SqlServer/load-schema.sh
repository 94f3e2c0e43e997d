#!/bin/sh
# Loads PostgreSQL scripts into the database that a SQL Server login names (the SQL Server stand-in's back end).
# Usage: load-schema.sh <DatabaseName> <file.sql>...   (PostgreSQL must be running: start.sh)
# Creates the login role ($NORMETO_DB_USER / $NORMETO_DB_PASSWORD, default normeto / normeto) and the database if missing,
# then runs each file with psql as that role, stopping at the first error.
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
. "$HERE/env.sh"
[ $# -ge 2 ] || { echo "usage: $0 <DatabaseName> <file.sql>..." >&2; exit 2; }
DB=$1; shift
psql_pg -d postgres -v role="$NORMETO_DB_USER" -v pw="$NORMETO_DB_PASSWORD" -v db="$DB" <<'SQL'
SELECT NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname = :'role') AS needrole,
       NOT EXISTS (SELECT 1 FROM pg_database WHERE datname = :'db') AS needdb \gset
\if :needrole
CREATE ROLE :"role" LOGIN PASSWORD :'pw';
\endif
\if :needdb
CREATE DATABASE :"db" OWNER :"role";
\endif
SQL
for f in "$@"; do
  cat "$f" | psql_pg -U "$NORMETO_DB_USER" -d "$DB" -f -
done
