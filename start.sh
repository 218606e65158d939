#!/bin/bash
# Starts the stand-ins (stubs/start.sh) and the program, 004_MC's MC.exe, under Mono.
# Without a DISPLAY it starts its own Xvfb on :99.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all
[ -f 004_MC/src/bin/Debug/MC.exe ] || dotnet build Enterprise.sln -nologo -v q -clp:ErrorsOnly
bash stubs/start.sh
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  export DISPLAY=:99; sleep 1
fi
cd 004_MC/src/bin/Debug
exec mono MC.exe "$@"
