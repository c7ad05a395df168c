#!/usr/bin/env bash
# Starts PostgreSQL on this machine if it is not running, creates the role and database that
# src/INI/MT2630_Config.xml names (mt2630/mt2630 on localhost), and loads db/mt2630.sql.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
if ! pg_isready -q -h localhost; then
  ver=$(ls /usr/lib/postgresql | sort -n | tail -1)
  if ! pg_lsclusters -h | grep -q .; then pg_createcluster "$ver" main; fi
  pg_ctlcluster "$ver" main start || service postgresql start
  for i in $(seq 1 30); do pg_isready -q -h localhost && break; sleep 1; done
fi
su postgres -c "psql -v ON_ERROR_STOP=1 -q" <<'SQL'
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname = 'mt2630') THEN
    CREATE ROLE mt2630 LOGIN PASSWORD 'mt2630';
  END IF;
END $$;
SQL
if ! su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = 'mt2630'\"" | grep -q 1; then
  su postgres -c "createdb -O mt2630 mt2630"
fi
PGPASSWORD=mt2630 psql -h localhost -U mt2630 -d mt2630 -v ON_ERROR_STOP=1 -q -f "$here/mt2630.sql"
