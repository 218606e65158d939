#!/bin/bash
# Starts the stand-in for the dealer system's web service (002_VALRABEX) on 127.0.0.1:18002 in the
# background; does nothing when it already answers; returns once it answers.
# Store: data/*.tsv beside this file; record layouts: 002_VALRABEX/src/Sys/DataDefine.dat.
cd "$(dirname "$0")"
up() { curl -s -m 2 -d 'action=loginASC' http://127.0.0.1:18002/dms/xml | grep -q '<result>'; }
up && exit 0
[ -f bin/Debug/VALRABEXDms.dll ] || dotnet build VALRABEXDms.csproj -nologo -v q -clp:ErrorsOnly >&2 || exit 1
mkdir -p /tmp/mc-valrabexdms
nohup dotnet bin/Debug/VALRABEXDms.dll "$PWD/data" "$PWD/../../002_VALRABEX/src/Sys/DataDefine.dat" >>/tmp/mc-valrabexdms/log 2>&1 &
for i in $(seq 1 60); do up && exit 0; sleep 0.5; done
echo "DMS web service stand-in did not answer on 127.0.0.1:18002" >&2; exit 1
