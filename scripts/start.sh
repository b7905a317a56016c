#!/usr/bin/env bash
# Starts PremiumKanri on this machine: MariaDB up (schema and example data loaded when empty), build, run.
set -e
cd "$(dirname "$0")/.."
. scripts/db.sh
db_server 3306 "$PWD/.db"
mysql -h 127.0.0.1 -u premium -ppremium -e "USE PremU" 2>/dev/null || db_load 3306 src/Database/schema.sql src/Database/sample.sql
dotnet build src/PremiumKanri.vbproj -v q -nologo
export MONO_IOMAP=all
exe=src/bin/Debug/net48/PremiumKanri.exe
if [ -n "$DISPLAY" ]; then mono "$exe" "$@"; else xvfb-run -a mono "$exe" "$@"; fi
