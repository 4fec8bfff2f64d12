#!/usr/bin/env bash
# Builds if needed, makes sure MariaDB and the stand-in services run, and starts galnoTo.exe under
# Mono with the database settings of this machine. Extra arguments pass through.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
source ./scripts/env.sh
exe=003_galnoTo/src/bin/Debug/net48/galnoTo.exe
if ! grep -q 'galnoTo.vbproj' Security.sln; then
  echo "start.sh: 003_galnoTo does not compile yet (see README.md), so there is no program to start."; exit 1
fi
bash stubs/umxnative/build.sh || exit 1
[ -f "$exe" ] && [ -f "${exe%/*}/libumxPrevLib64.so" ] || dotnet build Security.sln -nologo -v:q -clp:ErrorsOnly || exit 1
ensure_mariadb || exit 1
start_standins
trap stop_standins EXIT
run_gui mono "$exe" /addr=$DB_ADDR /port=$DB_PORT /user=$DB_USER /pass=$DB_PASS "$@"
