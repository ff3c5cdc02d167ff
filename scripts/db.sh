#!/usr/bin/env bash
# db.sh NAME [--fresh]: creates database NAME from db/schema.sql (with --fresh, drops it first).
set -euo pipefail
cd "$(dirname "$0")/.."
name=$1
if [ "${2:-}" = "--fresh" ]; then su postgres -c "dropdb --if-exists $name"; fi
if ! su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname='$name'\"" | grep -q 1; then
  su postgres -c "createdb -O eldalor $name"
  PGPASSWORD=eldalor psql -q -h 127.0.0.1 -U eldalor -d "$name" -v ON_ERROR_STOP=1 -f db/schema.sql >/dev/null
fi
