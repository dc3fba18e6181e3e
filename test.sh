#!/bin/bash
# Builds the program, the library and the stand-ins, then runs every test under Xvfb with xunit's
# console runner on mono, and closes with the line "N passed, N failed".
set -e
cd "$(dirname "$0")"
for p in tests/*/*.vbproj; do
    dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done
out=tests/MelbeRio.Tests/bin/Debug/net48
rc=0
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
    name=$(basename "$dll" .dll)
    # The results file decides; a run that ends without it (mono or libgdiplus crashing under
    # Xvfb) is run once more, and fails the whole run if it ends so again.
    for try in 1 2; do
        rm -f "$out/$name.xml"
        # no-gdb-backtrace: a native crash ends mono at once instead of hanging in its crash reporter.
        (cd "$(dirname "$dll")" && MONO_DEBUG=no-gdb-backtrace timeout 1200 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$OLDPWD/$out/xunit.console.exe" "$name.dll" -noappdomain -parallel none -noshadow -xml "$OLDPWD/$out/$name.xml") || true
        [ -f "$out/$name.xml" ] && break
    done
    [ -f "$out/$name.xml" ] || { echo "$name: no results"; rc=1; }
done
python3 - "$out"/*.Tests.xml <<'PY' || rc=1
import sys, xml.etree.ElementTree as ET
a = [x for f in sys.argv[1:] for x in ET.parse(f).getroot().findall("assembly")]
passed = sum(int(x.get("passed")) for x in a)
failed = sum(int(x.get("failed")) + int(x.get("errors", 0)) for x in a)
print(f"{passed} passed, {failed} failed")
sys.exit(1 if failed else 0)
PY
exit $rc
