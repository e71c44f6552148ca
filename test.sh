#!/usr/bin/env bash
# Builds and runs the tests against the site as start.sh serves it: starts what they need first
# and stops it after. The tests empty the crm database.
set -e
cd "$(dirname "$0")"
pg_isready -q -h 127.0.0.1 && pg_was_up=1 || true
trap 'bash start.sh stop; [ -n "$pg_was_up" ] || service postgresql stop' EXIT
bash start.sh
dotnet test tests/Tests.vbproj
