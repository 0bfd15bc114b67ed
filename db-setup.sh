#!/bin/sh
# Starts PostgreSQL and creates the program's role, database and schema when they are missing.
set -e
cd "$(dirname "$0")"
service postgresql start
psql() { su postgres -c "psql -v ON_ERROR_STOP=1 -qtA $*"; }
[ "$(psql "-c \"SELECT 1 FROM pg_roles WHERE rolname = 'minetra'\"")" = 1 ] ||
    psql "-c \"CREATE ROLE minetra LOGIN PASSWORD 'minetra'\""
[ "$(psql "-c \"SELECT 1 FROM pg_database WHERE datname = 'minetra'\"")" = 1 ] ||
    psql "-c \"CREATE DATABASE minetra OWNER minetra\""
PGPASSWORD=minetra PGOPTIONS="-c client_min_messages=warning" command psql -h localhost -U minetra -d minetra -v ON_ERROR_STOP=1 -q -f minetra/schema.sql
