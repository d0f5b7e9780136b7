#!/usr/bin/env bash
# Installs, tests and starts the Surgery Follow-Up Data View (see README.md):
#   bash run.sh install   the Debian packages that the build, the host and the tests need
#   bash run.sh test      builds, serves the page against a new test database and runs the tests
#   bash run.sh start     builds, serves the page against the sample database until stopped
set -euo pipefail
cd "$(dirname "$0")"
here=$(pwd)

# Settings: the loopback ports of nginx and of the FastCGI server, for the start and for the tests.
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
TEST_PORT=${TEST_PORT:-8081}
TEST_FASTCGI_PORT=${TEST_FASTCGI_PORT:-9001}
DATABASE=surgery_followup
TEST_DATABASE=surgery_followup_test
CONNECTION="Host=127.0.0.1;Port=5432;Username=emr;Password=emr"

install() {
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y mono-devel mono-fastcgi-server4 nginx-light postgresql \
        binutils-mingw-w64-x86-64 cpp curl
    command -v npm >/dev/null || DEBIAN_FRONTEND=noninteractive apt-get install -y npm
}

build() {
    dotnet build src/App.vbproj -nologo -v q
}

# Starts PostgreSQL if it is not running and creates the role emr and the database (schema, and
# the sample data when asked) if it is missing; "fresh" drops the database first.
database() {
    local name=$1 sample=$2 fresh=${3:-}
    pg_lsclusters -h | awk '$4 != "online" {print $1, $2}' | while read -r version cluster; do
        pg_ctlcluster "$version" "$cluster" start
    done
    su postgres -c "psql -tAc \"SELECT 1 FROM pg_roles WHERE rolname = 'emr'\"" | grep -q 1 ||
        su postgres -c "psql -qc \"CREATE ROLE emr LOGIN PASSWORD 'emr'\""
    [ -z "$fresh" ] || su postgres -c "dropdb --if-exists $name"
    if ! su postgres -c "psql -tAc \"SELECT 1 FROM pg_database WHERE datname = '$name'\"" | grep -q 1; then
        su postgres -c "createdb -O emr $name"
        PGPASSWORD=emr psql -q -h 127.0.0.1 -U emr -d "$name" -v ON_ERROR_STOP=1 -f db/schema.sql
        [ "$sample" = no ] || PGPASSWORD=emr psql -q -h 127.0.0.1 -U emr -d "$name" -v ON_ERROR_STOP=1 -f db/sample.sql
    fi
}

# Serves the site folder on 127.0.0.1:port through nginx and fastcgi-mono-server4 and waits
# until the page answers.
serve() {
    local site=$1 port=$2 fastcgi_port=$3
    mkdir -p run
    fastcgi-mono-server4 /applications=/:"$site"/ /socket=tcp:127.0.0.1:"$fastcgi_port" >"run/fastcgi-$port.log" 2>&1 &
    echo $! >"run/fastcgi-$port.pid"
    cat >"run/nginx-$port.conf" <<EOF
pid $here/run/nginx-$port.pid;
error_log $here/run/nginx-$port.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$port;
        root $site;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$fastcgi_port;
        }
    }
}
EOF
    nginx -c "$here/run/nginx-$port.conf"
    for _ in $(seq 120); do
        curl -sf -o /dev/null "http://127.0.0.1:$port/EMR/SurgeryFollowuDataView.aspx" && return 0
        sleep 1
    done
    echo "The page did not answer on port $port; see run/fastcgi-$port.log" >&2
    return 1
}

stop() {
    local port=$1 pid
    for pid in "run/nginx-$port.pid" "run/fastcgi-$port.pid"; do
        [ -f "$pid" ] && kill "$(cat "$pid")" 2>/dev/null || true
        rm -f "$pid"
    done
}

case "${1:-}" in
install)
    install
    ;;
test)
    build
    dotnet build tests -nologo -v q
    database "$TEST_DATABASE" no fresh
    rm -rf run/test-site && mkdir -p run && cp -r site run/test-site
    sed -i "s/Database=$DATABASE;/Database=$TEST_DATABASE;/" run/test-site/Web.config
    # The test site also serves the tests' stand-in for the report that reads Session("ReportHeads").
    cp tests/bin/Debug/net48/App.Tests.dll run/test-site/bin
    sed -i 's|<system.web>|&<httpHandlers><add verb="GET" path="ReportHeads.axd" type="App.Tests.ReportHeadsHandler, App.Tests" /></httpHandlers>|' run/test-site/Web.config
    stop "$TEST_PORT"
    trap 'stop "$TEST_PORT"' EXIT
    serve "$here/run/test-site" "$TEST_PORT" "$TEST_FASTCGI_PORT"
    PAGE_URL="http://127.0.0.1:$TEST_PORT/EMR/SurgeryFollowuDataView.aspx" \
        TEST_DATABASE="$CONNECTION;Database=$TEST_DATABASE" \
        LOG_FILE="$here/run/test-site/App_Data/EMR.log" \
        dotnet test tests -nologo
    ;;
start)
    build
    database "$DATABASE" yes
    stop "$PORT"
    trap 'stop "$PORT"' EXIT
    serve "$here/site" "$PORT" "$FASTCGI_PORT"
    echo "The page: http://127.0.0.1:$PORT/EMR/SurgeryFollowuDataView.aspx (Ctrl-C stops it)"
    while sleep 3600; do :; done
    ;;
*)
    echo "usage: bash run.sh install | test | start" >&2
    exit 2
    ;;
esac
