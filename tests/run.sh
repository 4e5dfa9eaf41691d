#!/bin/bash
# Builds the program and its tests, then runs the tests under Mono on a virtual display.
set -e
cd "$(dirname "$0")"
dotnet build AllaLin.Tests.vbproj -nologo -v q
# the panel stand-in, which the panel tests start on a folder of their own
dotnet build ../stubs/Panel -c Release -nologo -v q
out=bin/Debug/net48
set +e
xvfb-run -a -s "-screen 0 1600x1000x24" env MONO_IOMAP=all \
    mono "$out/xunit.console.exe" "$out/AllaLin.Tests.exe" -noappdomain -parallel none -noshadow -xml "$out/results.xml" "$@"
code=$?
set -e
python3 - "$out/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find('assembly')
print(f"{a.get('passed')} passed, {a.get('failed')} failed, {a.get('skipped')} skipped")
PY
exit $code
