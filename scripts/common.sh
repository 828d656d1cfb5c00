# Shared by scripts/test.sh and scripts/start.sh: installs what the site needs from Debian's
# packages, starts PostgreSQL with the project's database and serves the site from web/ with
# Mono's FastCGI server behind nginx, both on 127.0.0.1.
set -euo pipefail

ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
RUN=$ROOT/run
DB_NAME=labresult
DB_USER=labresult
DB_PASSWORD=labresult
PACKAGES=(curl mono-complete mono-fastcgi-server4 nginx postgresql)
SITE_URL=http://127.0.0.1:8080/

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

stop_pid_file() {
    if [ -f "$1" ]; then
        kill "$(cat "$1")" 2>/dev/null || true
        rm -f "$1"
    fi
}

# Starts (or restarts) the FastCGI server on web/ and nginx in front of it, and waits until
# the site answers.
start_site() {
    mkdir -p "$RUN/tmp"
    stop_pid_file "$RUN/nginx.pid"
    stop_pid_file "$RUN/fastcgi.pid"
    sleep 1
    setsid nohup fastcgi-mono-server4 /applications=/:"$ROOT/web" /socket=tcp:127.0.0.1:9000 \
        > "$RUN/fastcgi.log" 2>&1 < /dev/null &
    echo $! > "$RUN/fastcgi.pid"
    nginx -p "$RUN/" -c "$ROOT/conf/nginx.conf"
    for _ in $(seq 60); do
        if curl -s -o /dev/null -f "${SITE_URL}Login.aspx"; then
            return 0
        fi
        sleep 1
    done
    echo "The site did not answer at $SITE_URL; see $RUN/fastcgi.log" >&2
    return 1
}
