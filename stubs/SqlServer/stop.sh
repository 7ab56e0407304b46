#!/bin/bash
# Stand-in for SQL Server: stops the TDS stand-in and (unless --stand-in-only) the private MariaDB that start.sh started.
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
RUN="$(cd "$HERE/../.." && pwd)/run"
stop_pid() {
  [ -f "$1" ] || return 0
  local p; p=$(cat "$1")
  if [ -n "$p" ] && kill -0 "$p" 2>/dev/null; then
    kill "$p"
    for i in $(seq 1 40); do kill -0 "$p" 2>/dev/null || break; sleep 0.25; done
  fi
  rm -f "$1"
}
stop_pid "$RUN/sqlserver.pid"
[ "$1" = "--stand-in-only" ] || stop_pid "$RUN/mariadb.pid"
exit 0
