#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb.
# Prints a closing line "N passed, N failed" and exits non-zero when a test fails.
set -euo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all LANG=en_US.UTF-8 DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1
dotnet build stubs/SqlServer/SqlServer.vbproj -c Release -o stubs/SqlServer/bin -nologo -v q
dotnet build tests/Apotek.Tests/Apotek.Tests.vbproj -nologo -v q
out=tests/Apotek.Tests/bin/Debug
# The runner runs from the test output folder, so that the program's Application.StartupPath is
# the folder that holds its data files (DB Upgrade, Exported, ...).
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/* "$out"/
runner="$out/xunit.console.exe"
mkdir -p tests/results
# A private home keeps the program's saved settings of one run from the next.
export HOME=$(mktemp -d)
rm -f tests/results/results.xml
# The verdict is read from the results: under Mono a form finalized while the process exits can
# fail in GDI+ after the last test has finished, which makes the exit code say nothing of the tests.
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$out/Apotek.Tests.dll" -noappdomain -parallel none \
  -xml tests/results/results.xml "$@" || true
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse('tests/results/results.xml').getroot().find('assembly')
failed = int(a.get('failed')) + int(a.get('errors', 0))
print('%s passed, %s failed' % (a.get('passed'), failed))
sys.exit(1 if failed or int(a.get('total')) == 0 else 0)
PY
