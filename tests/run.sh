#!/usr/bin/env bash
# Builds both parts and the tests, starts the web site, then runs the tests under Mono
# (with Xvfb when no display is set).
set -euo pipefail
cd "$(dirname "$0")/.."
root=$(pwd)
dotnet build -v q tests/tests.vbproj
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  export DISPLAY=:99
  sleep 1
fi
"$root/001_sollera/start.sh"
trap '"$root/001_sollera/start.sh" stop; [ -n "${xvfb:-}" ] && kill $xvfb 2>/dev/null || true' EXIT
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
cd tests/bin/Debug/net48
set +e
MONO_IOMAP=all mono "$runner" tests.dll -parallel none -xml /tmp/tests-result.xml
rc=$?
set -e
python3 - <<'PY'
import xml.etree.ElementTree as E
a = E.parse('/tmp/tests-result.xml').getroot().find('assembly')
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors'))} failed")
PY
exit $rc
