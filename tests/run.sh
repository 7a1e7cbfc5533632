#!/bin/bash
# Builds everything and runs all tests under Mono (under xvfb-run where no display is set).
# Ends with one line: "N passed, N failed". A test that hangs (a window left waiting) fails after two minutes.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
# A settings folder of this run's own (Config.ini): runs side by side on one machine, each test writing
# settings such as the receive folder, would otherwise read each other's values from ~/.config.
export XDG_CONFIG_HOME=$(mktemp -d); trap 'rm -rf "$XDG_CONFIG_HOME"' EXIT
dotnet build SoldeLia.sln -c Debug -v q -clp:NoSummary\;ErrorsOnly || { echo "build failed"; echo "0 passed, 1 failed"; exit 1; }
runner=$(ls ~/.nuget/packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe)
run=(mono "$runner")
[ -z "${DISPLAY:-}" ] && run=(xvfb-run -a "${run[@]}")
"${run[@]}" tests/quameVik.Tests/bin/Debug/net48/quameVik.Tests.dll tests/SoldeLia.Tests/bin/Debug/net48/SoldeLia.Tests.dll \
  --inprocess --timeout=120000 --noheader --result=tests/TestResult.xml > tests/last-run.log 2>&1
rc=$?
[ $rc -eq 0 ] || sed -n '/Errors, Failures and Warnings/,/Run Settings/p' tests/last-run.log | head -80
python3 - <<'PY'
import xml.etree.ElementTree as ET, sys
try:
    r = ET.parse('tests/TestResult.xml').getroot()
    print(f"{r.get('passed')} passed, {r.get('failed')} failed")
except Exception as e:
    print("no test result:", e); print("0 passed, 1 failed")
PY
exit $rc
