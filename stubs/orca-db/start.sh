#!/usr/bin/env bash
# Stand-in for ORCA's database server: starts a PostgreSQL server on 127.0.0.1 (as the user
# postgres), creates the orca user and database and loads schema.sql when its tables are missing;
# with --sample, loads sample.sql into tables that hold no patient yet.
# ORCA_PGPORT (default 5432) and ORCA_PGDATA (default /tmp/orca-pgdata-PORT) can be set.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
port=${ORCA_PGPORT:-5432}
data=${ORCA_PGDATA:-/tmp/orca-pgdata-$port}
bin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
as_postgres() { (cd /tmp && su postgres -s /bin/sh -c "$*"); }

if [ ! -s "$data/PG_VERSION" ]; then
    mkdir -p "$data"
    chown postgres "$data"
    as_postgres "'$bin/initdb' -D '$data' -U postgres --auth=trust -E UTF8 --no-locale" > /dev/null
fi
if ! as_postgres "'$bin/pg_ctl' -D '$data' status" > /dev/null; then
    as_postgres "'$bin/pg_ctl' -D '$data' -l '$data/server.log' -w -o \"-c listen_addresses=127.0.0.1 -p $port -k /tmp\" start" > /dev/null
fi

psql() { PGOPTIONS="-c client_min_messages=warning" command psql -X -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -p "$port" "$@"; }
psql -U postgres -d postgres -c "DO \$\$ BEGIN IF NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'orca') THEN CREATE ROLE orca LOGIN; END IF; END \$\$;"
if [ -z "$(psql -U postgres -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname = 'orca'")" ]; then
    psql -U postgres -d postgres -c "CREATE DATABASE orca OWNER orca ENCODING 'UTF8'"
fi
if [ -z "$(psql -U orca -d orca -tAc "SELECT to_regclass('tbl_sryact')")" ]; then
    psql -U orca -d orca -f "$here/schema.sql"
fi
if [ "${1:-}" = "--sample" ] && [ "$(psql -U orca -d orca -tAc "SELECT count(*) FROM tbl_ptnum")" = 0 ]; then
    psql -U orca -d orca -f "$here/sample.sql"
fi
echo "ORCA stand-in database: 127.0.0.1:$port, database orca, user orca"
