#!/usr/bin/env bash
# Builds everything and runs every test assembly under mono and Xvfb; ends with 'N passed, N failed'.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build CrossRide.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
[ -f stubs/seed-registry.sh ] && bash stubs/seed-registry.sh
n=90
while [ -e /tmp/.X11-unix/X$n ] || [ -e /tmp/.X$n-lock ]; do n=$((n + 1)); done
display=:$n
Xvfb "$display" -screen 0 1280x1024x24 >/dev/null 2>&1 &
xvfb=$!
trap 'kill $xvfb 2>/dev/null' EXIT
for _ in $(seq 50); do [ -e /tmp/.X11-unix/X$n ] && break; sleep 0.2; done
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
dlls=$(grep -o 'tests/[A-Za-z]*/[A-Za-z]*\.vbproj' CrossRide.slnx | sed -E 's|tests/([A-Za-z]*)/.*|tests/\1/bin/Debug/net48/\1.dll|')
DISPLAY=$display MONO_IOMAP=all timeout 1800 mono "$runner" $dlls -parallel none -xml TestResults.xml
rc=$?
read -r passed failed < <(python3 - <<'PY'
import xml.etree.ElementTree as E
try:
    a = E.parse('TestResults.xml').getroot().findall('assembly')
except Exception:
    a = []
print(sum(int(x.get('passed', 0)) for x in a), sum(int(x.get('failed', 0)) + int(x.get('errors', 0)) for x in a))
PY
)
[ "$rc" -ne 0 ] && [ "$failed" -eq 0 ] && failed=1
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
