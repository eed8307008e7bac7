#!/usr/bin/env bash
# ./run.sh       builds and starts the program (契約単価入力) with the sample data
# ./run.sh test  builds and runs every test
# Either starts its own PostgreSQL (port 55435) where none runs, and Xvfb where no display is set.
set -euo pipefail
cd "$(dirname "$0")"
PORT=55435
PGDIR=${TMPDIR:-/tmp}/h0535mt-pg
BIN=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)
as_pg() { if [ "$(id -u)" = 0 ]; then su postgres -s /bin/bash -c "$1"; else bash -c "$1"; fi; }
sql() { psql -h localhost -p $PORT -U postgres -v ON_ERROR_STOP=1 -q "$@"; }

if ! "$BIN/pg_isready" -h localhost -p $PORT -q; then
  if [ ! -d "$PGDIR" ]; then
    mkdir -p "$PGDIR"
    [ "$(id -u)" = 0 ] && chown postgres "$PGDIR"
    as_pg "'$BIN/initdb' -D '$PGDIR' -A trust -U postgres -E UTF8 --locale=C >/dev/null"
  fi
  as_pg "'$BIN/pg_ctl' -D '$PGDIR' -l '$PGDIR/log' -o '-p $PORT -k /tmp -c listen_addresses=localhost' -w start >/dev/null"
fi

# A printer (F6, F9): Debian's cups-pdf writes each job as a PDF into ~/PDF.
if [ -x /usr/sbin/cupsd ] && [ "$(id -u)" = 0 ]; then
  lpstat -r 2>/dev/null | grep -q "scheduler is running" || { /usr/sbin/cupsd; sleep 2; }
  lpstat -p PDF >/dev/null 2>&1 || { lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd && lpadmin -d PDF; } 2>/dev/null
fi

db=h0535mt
[ "${1:-}" = test ] && db=h0535mt_test
if [ "${1:-}" = test ] || ! sql -d $db -c "SELECT 1" >/dev/null 2>&1; then
  sql -d postgres -c "DROP DATABASE IF EXISTS $db" -c "CREATE DATABASE $db"
  sql -d $db -f src/schema.sql
  [ $db = h0535mt ] && sql -d $db -f src/sample.sql
fi

if [ "${1:-}" = test ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests
fi
dotnet build src -v q -nologo
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :55 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:55
  sleep 1
fi
exec mono src/bin/Debug/net48/H0535MT.exe
