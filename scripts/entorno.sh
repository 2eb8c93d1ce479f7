#!/usr/bin/env bash
# Starts what the tests and the example need, then runs them:
#   bash scripts/entorno.sh test      builds and runs the tests
#   bash scripts/entorno.sh ejemplo   builds and starts the example
# Xvfb on :99, and MariaDB on 127.0.0.1:3306 with src/schema.sql loaded in the databases empresa
# (the default one), oficial and PRINCIPAL (the two that frmOpciones switches between).
set -e
cd "$(dirname "$0")/.."
export DISPLAY=:99
datos=${ENVIOEMAIL_DATOS:-/tmp/envioemail-mariadb}
sql() { mariadb -S "$datos/sock" "$@"; }

pgrep -f "Xvfb :99" >/dev/null || { Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 1; }
if ! sql -e 'select 1' >/dev/null 2>&1; then
  [ -d "$datos/mysql" ] || mariadb-install-db --user=root --datadir="$datos" >/dev/null
  mariadbd --user=root --datadir="$datos" --socket="$datos/sock" --port=3306 \
    --bind-address=127.0.0.1 --skip-grant-tables >"$datos.log" 2>&1 &
  for i in $(seq 60); do sql -e 'select 1' >/dev/null 2>&1 && break; sleep 1; done
fi
for bd in empresa oficial PRINCIPAL; do
  sql -e "CREATE DATABASE IF NOT EXISTS \`$bd\`"
  sql "$bd" < src/schema.sql
done

case "$1" in
  test) dotnet test tests ;;
  ejemplo) dotnet build example -v q && mono example/bin/Debug/net48/Ejemplo.exe ;;
esac
