#!/usr/bin/env bash
# Builds the program and the tests, then runs the tests with xunit's console runner under Mono,
# on a virtual screen (the forms need one). The runner is copied beside the tests so that the
# program's folder (My.Application.Info.DirectoryPath, Application.StartupPath) is the tests' folder.
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -v q
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.* tests/bin/Debug/net48/
export MONO_IOMAP=all
# Xvfb picks a free display itself and writes its number once it is ready.
fd=$(mktemp)
Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$fd" >/dev/null 2>&1 &
xvfb=$!
trap 'kill $xvfb 2>/dev/null; rm -f "$fd"' EXIT
for _ in $(seq 100); do [ -s "$fd" ] && break; sleep 0.1; done
export DISPLAY=":$(head -n1 "$fd")"
cd tests/bin/Debug/net48
status=0
timeout 1200 mono xunit.console.exe Tests.dll -noshadow -noappdomain -parallel none -xml results.xml "$@" || status=$?
# The closing line in the plain form: N passed, N failed.
python3 - <<'PY'
import xml.etree.ElementTree as ET
a = ET.parse("results.xml").getroot().find("assembly")
print("%s passed, %s failed, %s skipped" % (a.get("passed"), int(a.get("failed")) + int(a.get("errors")), a.get("skipped")))
PY
exit $status
