#!/bin/bash
# Starts every stand-in service: stubs/SqlServer/start.sh first (PostgreSQL and the SQL Server
# stand-in), then every other stubs/*/start.sh. Each start.sh returns once its service answers
# and does nothing when it already runs.
set -e
cd "$(dirname "$0")"
[ -f SqlServer/start.sh ] && bash SqlServer/start.sh
for s in */start.sh; do
  [ "$s" = SqlServer/start.sh ] || bash "$s"
done
