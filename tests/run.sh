#!/usr/bin/env bash
# Builds EVNEDOR and runs its tests against a throwaway MariaDB on loopback (port 33061), under a
# virtual display with a window manager (without one no window is active and SendKeys goes nowhere).
set -euo pipefail
cd "$(dirname "$0")/.."
D=$(mktemp -d)
mariadb-install-db --no-defaults --user=root --datadir="$D" --auth-root-authentication-method=normal >"$D/install.log"
mariadbd --no-defaults --user=root --datadir="$D" --socket="$D/sock" --port=33061 --bind-address=127.0.0.1 >"$D/log" 2>&1 &
DB=$!
trap 'kill $DB; wait $DB; rm -rf "$D"' EXIT
for i in $(seq 60); do mariadb-admin -S "$D/sock" ping >/dev/null 2>&1 && break; sleep 1; done
mariadb -S "$D/sock" -uroot -e "create database enadb2000; create user evnedor@localhost identified by 'evnedor'; grant all on enadb2000.* to evnedor@localhost"
mariadb -S "$D/sock" -uroot enadb2000 < db/schema.sql
export MONO_IOMAP=all
xvfb-run -a sh -c 'openbox & sleep 1; dotnet test tests/EVNEDOR.Tests "$@"' sh "$@"
