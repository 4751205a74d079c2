#!/bin/sh
# Stand-in for the iSeries database: starts this machine's PostgreSQL and lays out the data
# library GRAINLIB (a schema of database scale, user scale, password scale) with the vterminal
# table (src/vterminal.sql) and the sample layouts (vterminal-rows.sql). Run again, it loads
# them anew.
set -e
cd "$(dirname "$0")"
service postgresql start >/dev/null
until runuser -u postgres -- pg_isready -q; do sleep 1; done
runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 <<'SQL'
select 'create role scale login password ''scale''' where not exists (select from pg_roles where rolname = 'scale') \gexec
select 'create database scale owner scale' where not exists (select from pg_database where datname = 'scale') \gexec
SQL
PGPASSWORD=scale PGOPTIONS=--client-min-messages=warning psql -q -h localhost -U scale -v ON_ERROR_STOP=1 \
  -c 'drop schema if exists grainlib cascade; create schema grainlib; set search_path = grainlib' \
  -f ../src/vterminal.sql -f vterminal-rows.sql
