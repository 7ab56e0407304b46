#!/usr/bin/env bash
# Builds Normevel and runs all its tests under Mono and Xvfb; ends with "N passed, N failed".
# The updater's tests run in a process of their own: Normevel.Live ends its application when a download is done.
set -u
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
# The forms' Windows fonts (Tahoma, Arial) resolve to metric-matching Liberation fonts (stubs/fonts).
export FONTCONFIG_FILE="$root/stubs/fonts/fonts.conf"
dotnet build Normevel.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
passed=0; failed=0
for where in "class != Normevel.Tests.LiveTests" "class == Normevel.Tests.LiveTests"; do
  out=$(mktemp)
  ( cd bin && MONO_IOMAP=all timeout 1200 xvfb-run -a -s "-screen 0 1600x1000x24" mono nunit3-console.exe Normevel.Tests.dll \
      --inprocess --noresult --labels=After --where "$where" ) 2>&1 | tee "$out"
  line=$(grep -m1 'Test Count:' "$out")
  p=$(echo "$line" | sed -n 's/.*Passed: \([0-9]*\).*/\1/p'); f=$(echo "$line" | sed -n 's/.*Failed: \([0-9]*\).*/\1/p')
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-1}))
  rm -f "$out"
done
echo "$passed passed, $failed failed"
[ "$passed" -gt 0 ] && [ "$failed" -eq 0 ]
