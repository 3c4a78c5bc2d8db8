#!/usr/bin/env bash
# Builds everything and runs all tests: starts its own MariaDB (a fresh data folder, port DB_PORT,
# 3307 unless set) with the schema, runs the tests under Mono on a virtual display, then stops it.
set -eu
cd "$(dirname "$0")/.."
export DB_PORT=${DB_PORT:-3307} MONO_IOMAP=all
work=$(mktemp -d)
export XDG_DATA_HOME=$work/xdg XDG_CONFIG_HOME=$work/xdg
trap 'bash scripts/db.sh stop "$work/db"; rm -rf "$work"' EXIT
bash scripts/db.sh start "$work/db" "$DB_PORT"
bash scripts/db.sh sql "$work/db" 001_DataLayer/sql/elronix.sql
xvfb-run -a -s "-screen 0 1280x1024x24" sh -c 'openbox >/dev/null 2>&1 & sleep 1; dotnet test tests/Tests.vbproj "$@"' sh "$@"
