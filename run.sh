#!/usr/bin/env bash
# The project's one command, on Debian 12 as root:
#   bash run.sh test    install what is missing, (re)create the database from db/, build, start the site, run the tests
#   bash run.sh start   install what is missing, create the database if absent, build, serve the site
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)

need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v pg_ctlcluster >/dev/null || need+=(postgresql)
command -v fastcgi-mono-server4 >/dev/null || need+=(mono-fastcgi-server4)
command -v nginx >/dev/null || need+=(nginx-light)
command -v curl >/dev/null || need+=(curl)
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi

# PostgreSQL, with the role and database that the connection strings name
pg_ctlcluster "$(ls /usr/lib/postgresql | sort -n | tail -1)" main start >/dev/null 2>&1 || true
until su postgres -c "pg_isready -q"; do sleep 1; done
psql_admin() { su postgres -c "psql -qtA -v ON_ERROR_STOP=1 -c \"$1\""; }
[ -n "$(psql_admin "select 1 from pg_roles where rolname = 'bed'")" ] || psql_admin "create role bed login password 'bed'"
exists=$(psql_admin "select 1 from pg_database where datname = 'bedalloc'")
if [ "${1:-}" = test ] || [ -z "$exists" ]; then
    psql_admin "drop database if exists bedalloc with (force)"
    psql_admin "create database bedalloc owner bed"
    PGPASSWORD=bed psql -q -h 127.0.0.1 -U bed -d bedalloc -v ON_ERROR_STOP=1 -f db/schema.sql -f db/seed.sql
fi

# The site: fastcgi-mono-server4 runs src/ (the web root) behind nginx, both on 127.0.0.1 only.
PORT=${PORT:-8080}
FASTCGI_PORT=${FASTCGI_PORT:-9000}
run=/tmp/bedallocation-site
export SITE_URL=http://127.0.0.1:$PORT
start_site() {
    mkdir -p $run
    [ -f $run/nginx.pid ] && kill "$(cat $run/nginx.pid)" 2>/dev/null || true
    pkill -f "fastcgi-mono-server4.exe .*/socket=tcp:127.0.0.1:$FASTCGI_PORT" || true
    sleep 1
    nohup fastcgi-mono-server4 /applications=/:$root/src/ /socket=tcp:127.0.0.1:$FASTCGI_PORT >$run/fastcgi.log 2>&1 &
    cat >$run/nginx.conf <<CONF
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
    access_log off;
    server {
        listen 127.0.0.1:$PORT;
        root $root/src;
        location / {
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
    nginx -c $run/nginx.conf
    for _ in $(seq 60); do
        [ "$(curl -s -o /dev/null -w '%{http_code}' $SITE_URL/Login.aspx)" = 200 ] && return 0
        sleep 1
    done
    echo "the site did not start: see $run/fastcgi.log" >&2
    return 1
}

case "${1:-}" in
start)
    dotnet build -nologo -v q src/App.vbproj
    start_site
    echo "Sign in at $SITE_URL/Login.aspx?ReturnUrl=/NS/BedAllocation.aspx%3FFrom%3DIP%26Pt_No%3D0000001001%26IpNo%3DIP26001"
    ;;
test)
    dotnet build -nologo -v q tests/Tests.vbproj
    start_site
    runner=$(cat tests/bin/runner.txt)/tools/nunit3-console.exe
    set +e
    mono "$runner" tests/bin/Tests.dll --noresult --noheader | tee /tmp/nunit.out
    rc=${PIPESTATUS[0]}
    # the closing line in the plain form: N passed, N failed
    sed -n 's/^ *Test Count: [0-9]*, Passed: \([0-9]*\), Failed: \([0-9]*\).*/tests: \1 passed, \2 failed/p' /tmp/nunit.out
    exit $rc
    ;;
*)
    echo "usage: bash run.sh test|start" >&2
    exit 2
    ;;
esac
