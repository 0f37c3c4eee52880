# Sourced: starts the local PostgreSQL 15 cluster, creates the database themeprocbs, loads
# db/schema.sql into it and exports the library's two settings. Safe to source again.
if ! command -v pg_ctlcluster >/dev/null; then
    apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq postgresql >/dev/null
fi
pg_ctlcluster 15 main status >/dev/null || pg_ctlcluster 15 main start
runuser -u postgres -- psql -qc "ALTER USER postgres PASSWORD 'postgres'"
if [ "$(runuser -u postgres -- psql -tAc "SELECT 1 FROM pg_database WHERE datname = 'themeprocbs'")" != 1 ]; then
    runuser -u postgres -- createdb themeprocbs
fi
runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 -d themeprocbs < "$(dirname "${BASH_SOURCE[0]}")/schema.sql"
export THEMEPROCBS_CNSTR="Host=localhost;Database=themeprocbs;Username=postgres;Password=postgres"
export THEMEPROCBS_DBTYPE="PostgreSQL"
