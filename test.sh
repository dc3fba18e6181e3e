#!/bin/bash
# Builds the program, the library and the stand-ins, then runs every test under Xvfb with xunit's
# console runner on mono, and closes with the line "N passed, N failed".
set -e
cd "$(dirname "$0")"
for p in tests/*/*.vbproj; do
    dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done
out=tests/MelbeRio.Tests/bin/Debug/net48
set +e
(cd "$out" && xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe $(ls ../../../../*/bin/Debug/net48/*.Tests.dll | sort -u) -parallel none -noshadow -xml results.xml)
rc=$?
set -e
python3 - "$out/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().findall("assembly")
passed = sum(int(x.get("passed")) for x in a)
failed = sum(int(x.get("failed")) + int(x.get("errors", 0)) for x in a)
print(f"{passed} passed, {failed} failed")
PY
exit $rc
