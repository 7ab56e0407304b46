#!/bin/bash
# Stand-in for the Zalo message gateway: builds and starts it on 127.0.0.1 at the port of settings.ini (default 18090),
# its outbox in run/zalo-outbox.jsonl. Runs point the program at it: export NORMEVEL_ZALO_URL=http://127.0.0.1:18090/
# Starts none when something already listens on that port (the build in run/zalo is brought up to date either way).
set -e
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
RUN="$(cd "$HERE/../.." && pwd)/run"
PORT=$(sed -n 's/^Port=//p' "$HERE/settings.ini" | tr -d '\r')
mkdir -p "$RUN"
dotnet build "$HERE/Zalo.vbproj" -c Release -o "$RUN/zalo" -nologo -v q >"$RUN/zalo-build.log" 2>&1 || { cat "$RUN/zalo-build.log" >&2; exit 1; }
(exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null && { echo "Zalo gateway stand-in already on 127.0.0.1:$PORT"; exit 0; }
nohup dotnet "$RUN/zalo/ZaloStandIn.dll" "Outbox=$RUN/zalo-outbox.jsonl" >"$RUN/zalo.log" 2>&1 &
echo $! > "$RUN/zalo.pid"
for i in $(seq 1 40); do (exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null && break; sleep 0.25; done
(exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null || { echo "Zalo stand-in did not start, see $RUN/zalo.log" >&2; exit 1; }
echo "Zalo gateway stand-in on http://127.0.0.1:$PORT/, outbox $RUN/zalo-outbox.jsonl"
