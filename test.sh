#!/bin/bash
# Builds the whole solution, starts the stand-ins the tests need, runs every test project
# under Mono with xunit.runner.console and prints one closing line "N passed, N failed".
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Enterprise.sln -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
mkdir -p .run
bash stubs/start.sh || { echo "0 passed, 1 failed"; exit 1; }
if [ -z "${DISPLAY:-}" ]; then
  # an Xvfb of its own, on the first free display number; -noreset, or a test run that connects
  # while the server resets after the last one left cannot open the display
  exec 3>.run/display; Xvfb -displayfd 3 -noreset -screen 0 1280x1024x24 >/dev/null 2>&1 &
  XVFB=$!; exec 3>&-
  for i in $(seq 50); do [ -s .run/display ] && break; sleep 0.1; done
  export DISPLAY=:$(cat .run/display)
fi
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
mkdir -p .run/results; rm -f .run/results/*.xml
status=0
for dll in $(find . -path '*/tests/bin/*' -name '*.Tests.dll' -not -path '*/obj/*' | sort); do
  echo "== $dll"
  # Mono now and then hangs unloading the tests' AppDomain after they finished (its timer thread
  # aborted mid-sort); such a run is stopped by the timeout and made once more.
  for try in 1 2; do
    timeout 600 mono "$runner" "$dll" -noshadow -parallel none -xml ".run/results/$(basename "$dll" .dll).xml"
    rc=$?; [ $rc -ne 124 ] && break
    echo "(the runner did not end; running $dll again)"
  done
  [ $rc -eq 0 ] || status=1
done
[ -n "${XVFB:-}" ] && kill $XVFB 2>/dev/null
python3 - <<'PY'
import glob, xml.etree.ElementTree as ET
p = f = 0
for x in glob.glob('.run/results/*.xml'):
    for a in ET.parse(x).getroot().iter('assembly'):
        p += int(a.get('passed', 0)); f += int(a.get('failed', 0)) + int(a.get('errors', 0))
print(f'{p} passed, {f} failed')
PY
exit $status
