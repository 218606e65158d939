#!/bin/bash
# Stands in for the dealer's IBM DB2 DMS server that 003_MiteFen reaches over ODBC: registers the driver
# name "IBM DB2 ODBC DRIVER" to the PostgreSQL ODBC driver (odbcinst.ini here into /etc/odbcinst.ini),
# serves DB2's port 50000 from the project's PostgreSQL (the driver, given no server, looks for the
# local socket of port 50000) and loads dms.sql into database infodms (user infodms) once. The driver
# does not read the code's " uid=infodms" (leading space), so it logs in as the OS user: that user gets a
# role in the group infodms.
# Does nothing that is already done; returns once the DMS database answers.
set -e
cd "$(dirname "$0")"
PSQL="psql -h 127.0.0.1 -p 55432 -U postgres -v ON_ERROR_STOP=1 -qtA"
(exec 3<>/dev/tcp/127.0.0.1/55432) 2>/dev/null || bash ../SqlServer/start.sh
odbcinst -q -d -n "IBM DB2 ODBC DRIVER" >/dev/null 2>&1 || odbcinst -i -d -f odbcinst.ini >/dev/null
mkdir -p /var/run/postgresql
[ -S /var/run/postgresql/.s.PGSQL.50000 ] || ln -sfn /tmp/.s.PGSQL.55432 /var/run/postgresql/.s.PGSQL.50000
$PSQL -c "select 1 from pg_roles where rolname='infodms'" | grep -q 1 || $PSQL -c "create role infodms login"
ME=$(id -un)
$PSQL -c "select 1 from pg_roles where rolname='$ME'" | grep -q 1 || $PSQL -c "create role \"$ME\" login in role infodms"
if ! $PSQL -c "select 1 from pg_database where datname='infodms'" | grep -q 1; then
  $PSQL -c "create database infodms owner infodms"
  psql -h 127.0.0.1 -p 55432 -U infodms -d infodms -v ON_ERROR_STOP=1 -q -f dms.sql >/dev/null
fi
for i in $(seq 1 50); do
  psql -U infodms -d infodms -p 50000 -qtAc "select 1" 2>/dev/null | grep -q 1 && exit 0
  sleep 0.2
done
echo "DB2 DMS stand-in does not answer on port 50000" >&2; exit 1
