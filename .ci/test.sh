#!/usr/bin/env bash
# The test command: installs what is missing, starts MariaDB, makes the test database from
# db/schema.sql, builds, and runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."

need=()
for p in mono-complete libgdiplus mariadb-server xvfb; do dpkg -s "$p" >/dev/null 2>&1 || need+=("$p"); done
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q "${need[@]}"
fi

mysqladmin ping >/dev/null 2>&1 || service mariadb start
mysql -e "DROP DATABASE IF EXISTS modoeupdtsls_test; CREATE DATABASE modoeupdtsls_test;
  CREATE USER IF NOT EXISTS 'modoe'@'localhost' IDENTIFIED BY 'modoe';
  GRANT ALL ON modoeupdtsls_test.* TO 'modoe'@'localhost';"
mysql modoeupdtsls_test < db/schema.sql

dotnet build tests/MODOEUPDTSLS.Tests.vbproj -nologo -v q

export MONO_IOMAP=all
out=$(mktemp)
status=0
xvfb-run -a -s "-screen 0 1280x1024x24" mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/MODOEUPDTSLS.Tests.dll -parallel none 2>&1 | tee "$out" || status=$?
summary=$(grep -oE "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" "$out" | tail -1)
[ -n "$summary" ] || { echo "no test summary"; exit 1; }
total=$(echo "$summary" | sed -E 's/Total: ([0-9]+).*/\1/')
errors=$(echo "$summary" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
failed=$(echo "$summary" | sed -E 's/.*Failed: ([0-9]+)/\1/')
echo "$((total - failed - errors)) passed, $((failed + errors)) failed"
[ "$status" -eq 0 ] && [ "$failed" -eq 0 ] && [ "$errors" -eq 0 ] && [ "$total" -gt 0 ]
