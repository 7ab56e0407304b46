#!/usr/bin/env bash
# Builds Normevel and runs all its tests under Mono and Xvfb; ends with "N passed, N failed".
set -u
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
dotnet build Normevel.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
out=$(mktemp)
( cd bin && MONO_IOMAP=all xvfb-run -a -s "-screen 0 1600x1000x24" mono nunit3-console.exe Normevel.Tests.dll --inprocess --noresult --labels=After ) 2>&1 | tee "$out"
line=$(grep -m1 'Test Count:' "$out")
passed=$(echo "$line" | sed -n 's/.*Passed: \([0-9]*\).*/\1/p')
failed=$(echo "$line" | sed -n 's/.*Failed: \([0-9]*\).*/\1/p')
rm -f "$out"
echo "${passed:-0} passed, ${failed:-1} failed"
[ "${passed:-0}" -gt 0 ] && [ "${failed:-1}" -eq 0 ]
