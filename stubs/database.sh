#!/bin/sh
# Stand-in for the SQL Server that holds StrataFrameSample, which can't be had here: starts this
# machine's PostgreSQL when it is not running, makes the role and the database that src/App.config
# names, with dbo first on the search path as SQL Server's default schema, and loads src/Customers.sql.
set -e
cd "$(dirname "$0")/.."
pg_lsclusters -h | grep -q online || service postgresql start
runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 <<'SQL'
SELECT 'CREATE ROLE testdevex LOGIN PASSWORD ''testdevex''' WHERE NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'testdevex')\gexec
SELECT 'CREATE DATABASE "StrataFrameSample" OWNER testdevex' WHERE NOT EXISTS (SELECT FROM pg_database WHERE datname = 'StrataFrameSample')\gexec
ALTER DATABASE "StrataFrameSample" SET search_path TO dbo, public;
SQL
PGPASSWORD=testdevex PGOPTIONS="-c client_min_messages=warning" psql -q -v ON_ERROR_STOP=1 -h localhost -U testdevex -d StrataFrameSample -f src/Customers.sql
