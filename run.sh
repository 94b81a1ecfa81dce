#!/usr/bin/env bash
# Builds the site and starts MariaDB, the FastCGI server and nginx on 127.0.0.1.
# "bash run.sh start" serves http://127.0.0.1:8080/StandardTradeFinanceView.aspx until stopped;
# "bash run.sh test" runs the tests against it, stops what it started and exits with their code.
set -eu
cd "$(dirname "$0")"
packages="mono-complete mono-fastcgi-server4 nginx mariadb-server"
if ! dpkg -s $packages >/dev/null 2>&1; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $packages >/dev/null
fi
dotnet build src/App.vbproj -nologo -v q
mkdir -p run
pids=()
stop() {
    kill "${pids[@]}" 2>/dev/null || true
    wait
    dotnet build-server shutdown >/dev/null 2>&1 || true
}
trap stop EXIT
# Runs a command once a second until it succeeds, for two minutes at most.
await() {
    for try in $(seq 120); do
        "$@" >/dev/null 2>&1 && return 0
        sleep 1
    done
    echo "not started: $* (logs in run/)" >&2
    exit 1
}

[ -d run/db/mysql ] || mariadb-install-db --user=root --datadir="$PWD/run/db" >/dev/null
mariadbd --user=root --datadir="$PWD/run/db" --socket="$PWD/run/db.sock" --port=3307 \
    --bind-address=127.0.0.1 --log-error="$PWD/run/db.log" &
pids+=($!)
await mariadb -S run/db.sock -e ""
mariadb -S run/db.sock < db/schema.sql
mariadb -S run/db.sock < db/sample.sql

PATH="$PWD/stubs:$PATH" fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 \
    > run/fastcgi.log 2>&1 &
pids+=($!)
nginx -p "$PWD" -c nginx.conf -e run/nginx.log &
pids+=($!)
url=http://127.0.0.1:8080/StandardTradeFinanceView.aspx
await curl -sf -o /dev/null "$url"

if [ "${1:-}" = test ]; then
    dotnet test tests/Tests.vbproj -nologo
else
    echo "$url"
    wait
fi
