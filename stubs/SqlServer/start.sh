#!/bin/bash
# Stands in for a SQL Server: starts this project's own PostgreSQL 15 cluster (/tmp/mc-pgdata,
# 127.0.0.1:55432, trust auth, database mc) and the TDS stand-in (SqlServer.dll) on 127.0.0.1:1433.
# Does nothing when both already answer; returns once port 1433 answers. Log: /tmp/mc-sqlserver.log
set -e
cd "$(dirname "$0")"
PGBIN=/usr/lib/postgresql/15/bin
PGDATA=/tmp/mc-pgdata
answers() { (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null; }
if ! answers 55432; then
  if [ ! -f $PGDATA/PG_VERSION ]; then
    mkdir -p $PGDATA && chown postgres:postgres $PGDATA
    runuser -u postgres -- $PGBIN/initdb -D $PGDATA -U postgres --auth=trust -E UTF8 --locale=C.UTF-8 >/dev/null
  fi
  runuser -u postgres -- $PGBIN/pg_ctl -D $PGDATA -l /tmp/mc-pgdata.log -w \
    -o "-h 127.0.0.1 -p 55432 -k /tmp" start >/dev/null
fi
psql -h 127.0.0.1 -p 55432 -U postgres -tAc "select 1 from pg_database where datname='mc'" | grep -q 1 \
  || psql -h 127.0.0.1 -p 55432 -U postgres -qc "create database mc"
answers 1433 && exit 0
[ -f bin/Debug/SqlServer.dll ] || dotnet build SqlServer.csproj -nologo -v q -clp:ErrorsOnly >/dev/null
nohup dotnet bin/Debug/SqlServer.dll >>/tmp/mc-sqlserver.log 2>&1 &
for i in $(seq 1 100); do answers 1433 && exit 0; sleep 0.3; done
echo "SQL Server stand-in did not start, see /tmp/mc-sqlserver.log" >&2; exit 1
