#!/bin/bash
# Stands in for the DMS servers of 001_Crs and 007_BRADETO (outside SQL Server databases): loads
# CrsDMS.sql into database CrsDMS and BradetoDMS.sql into database BradetoDMS through the SQL Server
# stand-in (login dms / Dms2026). The scripts are idempotent; once loaded they are not loaded again.
set -e
dir="$(cd "$(dirname "$0")" && pwd)"
root="$(cd "$dir/../.." && pwd)"
bash "$root/stubs/SqlServer/start.sh"
# loaded: the table each script fills last has rows
loaded() { psql -h 127.0.0.1 -p 55432 -U postgres -d mc -tAc "select 1 from $1 limit 1" 2>/dev/null | grep -q 1; }
loaded crsdms.plaf_001a || bash "$root/stubs/SqlServer/load.sh" "$dir/CrsDMS.sql" CrsDMS
loaded bradetodms.v_svc300_01_all || bash "$root/stubs/SqlServer/load.sh" "$dir/BradetoDMS.sql" BradetoDMS
