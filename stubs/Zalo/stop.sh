#!/bin/bash
# Stand-in for the Zalo message gateway: stops the one start.sh started.
RUN="$(cd "$(dirname "${BASH_SOURCE[0]}")/../.." && pwd)/run"
[ -f "$RUN/zalo.pid" ] && kill "$(cat "$RUN/zalo.pid")" 2>/dev/null
rm -f "$RUN/zalo.pid"
exit 0
