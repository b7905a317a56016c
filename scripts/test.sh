#!/usr/bin/env bash
# Builds the program and its tests and runs every test against a fresh MariaDB loaded from the shipped
# schema (a private server on port 3307, or PREMIUMKANRI_TEST_PORT, removed afterwards). Ends with the line "N passed, N failed".
set -e
cd "$(dirname "$0")/.."
. scripts/db.sh
port=${PREMIUMKANRI_TEST_PORT:-3307}
dir=$(mktemp -d)
trap 'kill $(cat "$dir/mysqld.pid" 2>/dev/null) 2>/dev/null; sleep 1; rm -rf "$dir" 2>/dev/null' EXIT
db_server "$port" "$dir"
db_load "$port" src/Database/schema.sql
dotnet build tests/PremiumKanri.Tests.vbproj -v q -nologo -clp:ErrorsOnly
sed "s/^DB_Port=.*/DB_Port=$port/" src/PremiumKanri.ini > "$dir/test.ini"
export MONO_IOMAP=all PREMIUMKANRI_INI="$dir/test.ini"
runner="$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: *//')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# run from the tests' folder, so that the program finds the files it keeps beside its exe (給付金印刷.org, Excel/)
cp -u "$(dirname "$runner")"/xunit.console.exe* "$(dirname "$runner")"/xunit.runner.*.dll tests/bin/Debug/net48/
timeout 1500 xvfb-run -a mono tests/bin/Debug/net48/xunit.console.exe tests/bin/Debug/net48/PremiumKanri.Tests.dll -parallel none -noappdomain -xml "$dir/result.xml" || true
count() { grep -o "$1=\"[0-9]*\"" "$dir/result.xml" 2>/dev/null | head -1 | tr -dc 0-9; }
total=$(count total) f=$(count failed) e=$(count errors) skipped=$(count skipped)
failed=$(( ${f:-0} + ${e:-0} ))
echo "$(( ${total:-0} - failed - ${skipped:-0} )) passed, $failed failed"
[ "${total:-0}" -gt 0 ] && [ "$failed" -eq 0 ]
