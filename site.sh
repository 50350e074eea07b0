#!/usr/bin/env bash
# The example site: ./site.sh build | start | test
#   build  builds both parts into bin/ and makes each .mdb database from the .sql file beside it
#   start  builds, then serves the site at http://127.0.0.1:8080/ in the foreground (Ctrl+C stops it)
#   test   builds, starts the site, runs both test projects against it and stops the site
set -eu
cd "$(dirname "$0")"
root=$PWD
run=$root/obj/site

build() {
  dotnet build 002_Telerik/src/Telerik.vbproj -nologo -v q
  for sql in AJAX/Data/*.sql AJAX/data/*.sql Ajax/Data/*.sql; do
    rm -f "${sql%.sql}.mdb"
    sqlite3 "${sql%.sql}.mdb" < "$sql"
  done
}

serve() {
  mkdir -p "$run/tmp"
  fastcgi-mono-server4 /applications=/:"$root" /socket=tcp:127.0.0.1:9000 /printlog=false > "$run/mono.log" 2>&1 &
  echo $! > "$run/mono.pid"
  nginx -p "$root/" -c host/nginx.conf &
  for _ in $(seq 60); do
    curl -s -o /dev/null http://127.0.0.1:8080/ && return 0
    sleep 1
  done
  echo "the site did not start; see $run/mono.log" >&2
  return 1
}

stop() {
  for p in nginx mono; do
    [ -f "$run/$p.pid" ] && kill "$(cat "$run/$p.pid")" 2>/dev/null || true
    rm -f "$run/$p.pid"
  done
}

case "${1:-}" in
  build) build ;;
  start)
    build
    trap stop EXIT INT TERM
    serve
    echo "The site is at http://127.0.0.1:8080/ (Ctrl+C stops it)"
    wait ;;
  test)
    build
    trap stop EXIT
    serve
    dotnet test 001_TelerikAJAXExamplesCSharpAJAXExa/Tests -nologo
    dotnet test 002_Telerik/Tests -nologo ;;
  *) echo "usage: $0 build|start|test" >&2; exit 2 ;;
esac
