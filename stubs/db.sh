#!/usr/bin/env bash
# Stand-in database: creates the PostgreSQL role obberex and the database (default obberex) when missing, and loads
# stubs/schema.sql when it has no schema dbo yet, or always with --fresh.
set -euo pipefail
db=${1:-obberex}
schema=$(cd "$(dirname "$0")" && pwd)/schema.sql
admin() { if [ "$(id -u)" = 0 ]; then (cd / && runuser -u postgres -- "$@"); else "$@"; fi; }
admin psql -qtAc "SELECT 1 FROM pg_roles WHERE rolname = 'obberex'" | grep -q 1 || admin psql -qc "CREATE ROLE obberex LOGIN PASSWORD 'obberex'"
admin psql -qtAc "SELECT 1 FROM pg_database WHERE datname = '$db'" | grep -q 1 || admin createdb -O obberex "$db"
export PGPASSWORD=obberex
if [ "${2:-}" = --fresh ] || ! psql -h localhost -U obberex -d "$db" -qtAc "SELECT 1 FROM pg_namespace WHERE nspname = 'dbo'" | grep -q 1; then
  psql -h localhost -U obberex -d "$db" -q -v ON_ERROR_STOP=1 -c "SET client_min_messages = warning" -f "$schema"
fi
