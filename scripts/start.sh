#!/usr/bin/env bash
# Starts the online-ordering console with its stand-ins: the private MariaDB (data in .db/, port
# 3306; the schema and the sample data are loaded on its first start), the online store stand-in
# on 127.0.0.1:8089 with the sample orders and products, then the console under Mono, on a
# virtual display with a window manager when no DISPLAY is set. All stop when the console exits.
set -eu
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build CynoRio.slnx -nologo -v q
new=
[ -d .db/mysql ] || new=1
bash scripts/db.sh start .db 3306
trap 'kill $store 2>/dev/null; bash scripts/db.sh stop .db' EXIT
[ -z "$new" ] || bash scripts/db.sh sql .db 001_DataLayer/sql/elronix.sql stubs/WooStore/sample.sql
mono stubs/WooStore/bin/Debug/net48/WooStore.exe 8089 ck_sample_key cs_sample_secret stubs/WooStore/store.json &
store=$!
console="mono 003_CynoRio/src/bin/Debug/net48/CynoRio.exe"
if [ -n "${DISPLAY:-}" ]; then
  $console
else
  xvfb-run -a -s "-screen 0 1280x1024x24" sh -c "openbox >/dev/null 2>&1 & $console"
fi
