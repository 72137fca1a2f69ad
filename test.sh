#!/usr/bin/env bash
# Builds the library and runs the tests under Mono and Xvfb; prints "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/DllModelli2022.Tests.vbproj -nologo -v q
T="$(mktemp -d)"
mkdir -p "$T/home" "$T/temp"
RUNNER="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
STATO=0
HOME="$T/home" TEMP="$T/temp" MONO_IOMAP=all xvfb-run -a mono "$RUNNER" tests/bin/Debug/net48/DllModelli2022.Tests.dll -noshadow -xml "$T/r.xml" || STATO=$?
python3 - "$T/r.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{a.get('passed')} passed, {a.get('failed')} failed")
PY
exit $STATO
