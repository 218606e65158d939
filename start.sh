#!/bin/bash
# Starts the stand-ins (stubs/start.sh) and the program, 004_MC's MC.exe, under Mono.
# At the first start enter 127.0.0.1 / mcclub / sa / Club2026, then log in as ADMIN / 123456.
# Without a DISPLAY it starts its own Xvfb on :99.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all
[ -f 004_MC/src/bin/Debug/MC.exe ] || dotnet build Enterprise.sln -nologo -v q -clp:ErrorsOnly
bash stubs/start.sh
# The dealer system's tables and the seed rows the login reads (safe to run again).
bash stubs/SqlServer/load.sh 004_MC/db/SVW.sql mcclub >/dev/null
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:99; sleep 1
fi
cd 004_MC/src/bin/Debug
exec mono MC.exe "$@"
