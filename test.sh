#!/usr/bin/env bash
# Builds everything and runs all tests under Mono and Xvfb; the last line is "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"
./build.sh || exit 1
runner=$(dirname "$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)")
out=$(mktemp -d)
status=0
# One X server for the whole run; -displayfd picks a free display and says when it is ready.
Xvfb -displayfd 1 -screen 0 1280x1024x24 -nolisten tcp > "$out/display" 2>/dev/null &
xvfb=$!
trap 'kill $xvfb 2>/dev/null' EXIT
for i in $(seq 100); do [ -s "$out/display" ] && break; sleep 0.1; done
export DISPLAY=:$(head -1 "$out/display")
for t in PkgInstaller.Tests App.Tests; do
    # The runner runs beside the tests, in their own domain, so that a window's thread left waiting at the
    # end cannot hold up the unloading of a second domain, and the program's folder is the tests' folder.
    bin=tests/$t/bin/Debug/net48
    cp -n "$runner"/xunit.* "$bin"/
    MONO_IOMAP=all timeout 1200 mono "$bin/xunit.console.exe" "$bin/$t.dll" -noshadow -nologo -parallel none -appdomains denied -xml "$out/$t.xml" || status=1
done
python3 - "$out" <<'PY'
import glob, sys, xml.etree.ElementTree as ET
passed = failed = skipped = 0
for f in glob.glob(sys.argv[1] + "/*.xml"):
    for a in ET.parse(f).getroot().iter("assembly"):
        passed += int(a.get("passed", 0)); failed += int(a.get("failed", 0)) + int(a.get("errors", 0))
        skipped += int(a.get("skipped", 0))
print("%d passed, %d failed" % (passed, failed) + (", %d skipped" % skipped if skipped else ""))
PY
exit $status
