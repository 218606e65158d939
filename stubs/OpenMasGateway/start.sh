#!/bin/bash
# Starts the stand-in for the OpenMas SMS/MMS gateway (Program.cs) on 127.0.0.1:18005 in the background,
# building it first when needed; returns once it answers, and does nothing when it already runs.
cd "$(dirname "$0")"
up() { (exec 3<>/dev/tcp/127.0.0.1/18005) 2>/dev/null; }
up && exit 0
if [ ! -f bin/Debug/OpenMasGateway.dll ] || [ -n "$(find Program.cs OpenMasGateway.csproj -newer bin/Debug/OpenMasGateway.dll)" ]; then
  dotnet build OpenMasGateway.csproj -nologo -v q -clp:ErrorsOnly >/dev/null || exit 1
fi
nohup dotnet bin/Debug/OpenMasGateway.dll 18005 apps.txt >/tmp/openmas-gateway.log 2>&1 &
for i in $(seq 1 50); do up && exit 0; sleep 0.2; done
echo "OpenMas gateway stand-in did not start; see /tmp/openmas-gateway.log" >&2
exit 1
