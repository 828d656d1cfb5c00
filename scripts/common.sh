# Shared by scripts/test.sh and scripts/start.sh: installs what the site needs from Debian's
# packages, builds it and starts PostgreSQL with the project's database.
set -euo pipefail

ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
DB_NAME=labresult
DB_USER=labresult
DB_PASSWORD=labresult
export MONO_IOMAP=all

install_packages() {
    local missing=()
    for package in "$@"; do
        dpkg -s "$package" >/dev/null 2>&1 || missing+=("$package")
    done
    if [ ${#missing[@]} -gt 0 ]; then
        apt-get update -qq
        DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" >/dev/null
    fi
}

# Starts the newest PostgreSQL cluster and makes the project's role and database when absent.
# With "reload", the database is loaded anew from db/ even when it is there.
start_database() {
    local version
    version=$(ls /usr/lib/postgresql | sort -V | tail -n 1)
    pg_lsclusters -h | grep -q "^$version main" || pg_createcluster "$version" main >/dev/null
    pg_lsclusters -h | grep -q "^$version main .* online" || pg_ctlcluster "$version" main start
    local fresh=${1:-}
    if ! su postgres -c "psql -tAc \"SELECT 1 FROM pg_roles WHERE rolname = '$DB_USER'\"" | grep -q 1; then
        su postgres -c "psql -qc \"CREATE ROLE $DB_USER LOGIN PASSWORD '$DB_PASSWORD'\""
    fi
    if ! su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = '$DB_NAME'\"" | grep -q 1; then
        su postgres -c "createdb -O $DB_USER $DB_NAME"
        fresh=reload
    fi
    if [ "$fresh" = reload ]; then
        PGPASSWORD=$DB_PASSWORD psql -h 127.0.0.1 -U "$DB_USER" -d "$DB_NAME" -q -v ON_ERROR_STOP=1 \
            -c "SET client_min_messages = warning" -f "$ROOT/db/schema.sql" -f "$ROOT/db/sample.sql"
    fi
}
