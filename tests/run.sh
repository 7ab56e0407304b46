#!/usr/bin/env bash
# Builds Normevel and runs all its tests under Mono and Xvfb; ends with "N passed, N failed".
# The updater's tests run in a process of their own: Normevel.Live ends its application when a download is done.
set -u
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
# The forms' Windows fonts (Tahoma, Arial) resolve to metric-matching Liberation fonts (stubs/fonts).
export FONTCONFIG_FILE="$root/stubs/fonts/fonts.conf"
dotnet build Normevel.slnx -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
# E-mail and Zalo for runs and tests: Debian's aiosmtpd on 127.0.0.1:2525 (mail kept in the Maildir run/mail) and the
# Zalo gateway stand-in (stubs/Zalo/start.sh); each starts only when its port is free and is left running.
mkdir -p run
(exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null || { nohup /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$root/run/mail" >run/smtp.log 2>&1 & echo $! >run/smtp.pid; }
bash stubs/Zalo/start.sh >/dev/null || { echo "0 passed, 1 failed"; exit 1; }
export NORMEVEL_ZALO_URL=http://127.0.0.1:18090/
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
