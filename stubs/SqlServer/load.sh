#!/bin/bash
# Stands in for sqlcmd: runs the T-SQL script FILE (batches split on lines "GO") in DATABASE
# through the SQL Server stand-in's translator, on its PostgreSQL store.
# Usage: bash stubs/SqlServer/load.sh FILE DATABASE
set -e
dir="$(cd "$(dirname "$0")" && pwd)"
bash "$dir/start.sh"
exec dotnet "$dir/bin/Debug/SqlServer.dll" --load "$(realpath "$1")" "$2"
