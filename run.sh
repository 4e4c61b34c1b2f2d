#!/usr/bin/env bash
# The project's two commands (see README.md):
#   bash run.sh test    builds and runs the tests on a fresh test database erp_test
#   bash run.sh start   opens the screen on the database erp, made from db/ when it is new
# Both start MariaDB when it does not answer, and Xvfb when there is no DISPLAY.
set -euo pipefail
cd "$(dirname "$0")"

if ! mysqladmin -uroot status >/dev/null 2>&1; then
  service mariadb start >/dev/null
fi
if [ -z "${DISPLAY:-}" ]; then
  # Xvfb picks a free display and names it once it takes connections.
  exec 3< <(exec Xvfb -displayfd 1 -screen 0 1280x1024x24 2>/dev/null)
  trap "kill $! 2>/dev/null" EXIT
  read -r -t 30 display <&3
  export DISPLAY=:$display
  echo "Xvfb on DISPLAY=:$display" >&2
fi

# Makes database $1 from the SQL files that follow, for the user erp (password erp).
make_db() {
  local name=$1; shift
  mysql -uroot -e "create database $name; create user if not exists erp@'%' identified by 'erp'; grant all on $name.* to erp@'%';"
  cat "$@" | mysql -uroot "$name"
}

case "${1:-}" in
  test)
    mysql -uroot -e "drop database if exists erp_test"
    make_db erp_test db/schema.sql
    dotnet test tests/MODOESQTUPDT.Tests
    ;;
  start)
    mysql -uroot -e "use erp" 2>/dev/null || make_db erp db/schema.sql db/sample.sql
    dotnet build src/MODOESQTUPDT.vbproj
    mono src/bin/Debug/net48/MODOESQTUPDT.exe
    ;;
  *)
    echo "usage: bash run.sh test|start" >&2
    exit 2
    ;;
esac
