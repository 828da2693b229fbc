#!/usr/bin/env bash
# The project's one command, on Debian 12 as root:
#   bash run.sh test    install what is missing, (re)create the database from db/, build, run the tests
#   bash run.sh start   install what is missing, create the database if absent, build, serve the site
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)
export MONO_IOMAP=all

need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v pg_ctlcluster >/dev/null || need+=(postgresql)
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi

# PostgreSQL, with the role and database that the connection strings name
pg_ctlcluster "$(ls /usr/lib/postgresql | sort -n | tail -1)" main start 2>/dev/null || true
until su postgres -c "pg_isready -q"; do sleep 1; done
psql_admin() { su postgres -c "psql -qtA -v ON_ERROR_STOP=1 -c \"$1\""; }
[ -n "$(psql_admin "select 1 from pg_roles where rolname = 'bed'")" ] || psql_admin "create role bed login password 'bed'"
exists=$(psql_admin "select 1 from pg_database where datname = 'bedalloc'")
if [ "${1:-}" = test ] || [ -z "$exists" ]; then
    psql_admin "drop database if exists bedalloc"
    psql_admin "create database bedalloc owner bed"
    PGPASSWORD=bed psql -q -h 127.0.0.1 -U bed -d bedalloc -v ON_ERROR_STOP=1 -f db/schema.sql -f db/seed.sql
fi

case "${1:-}" in
test)
    dotnet build -nologo -v q tests/Tests.vbproj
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
