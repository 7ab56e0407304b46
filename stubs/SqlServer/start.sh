#!/bin/bash
# Stand-in for SQL Server: starts the private MariaDB (run/mariadb), creates the normevel database and user,
# loads database/*.sql, builds and starts the TDS stand-in on 127.0.0.1:14330. Safe to run again.
set -e
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "$HERE/../.." && pwd)"
RUN="$ROOT/run"
DATA="$RUN/mariadb"
CNF="$RUN/my.cnf"
SOCK="$RUN/mariadb.sock"
mkdir -p "$RUN"

# Collation: the one DESIGN.md names when this MariaDB has it (>= 10.10), else the closest case-insensitive one.
COLL=utf8mb4_uca1400_as_ci
VER=$(/usr/sbin/mariadbd --version | sed -E 's/.*Ver ([0-9]+)\.([0-9]+).*/\1 \2/')
set -- $VER
if [ "$1" -lt 10 ] || { [ "$1" -eq 10 ] && [ "$2" -lt 10 ]; }; then COLL=utf8mb4_unicode_520_ci; fi

cat > "$CNF" <<CNF
[client]
socket=$SOCK
port=3307
[mysqld]
user=root
datadir=$DATA
socket=$SOCK
pid-file=$RUN/mariadb.pid
log-error=$RUN/mariadb.log
bind-address=127.0.0.1
port=3307
lower_case_table_names=1
character-set-server=utf8mb4
collation-server=$COLL
skip-name-resolve
CNF

sql() { mariadb --defaults-file="$CNF" -uroot --default-character-set=utf8mb4 "$@"; }
alive() { mariadb-admin --defaults-file="$CNF" -uroot ping >/dev/null 2>&1; }

if ! alive; then
  if [ ! -d "$DATA/mysql" ]; then
    mariadb-install-db --defaults-file="$CNF" --skip-test-db --auth-root-authentication-method=socket >"$RUN/mariadb-install.log" 2>&1
  fi
  nohup /usr/sbin/mariadbd --defaults-file="$CNF" >>"$RUN/mariadb.log" 2>&1 &
  for i in $(seq 1 60); do alive && break; sleep 0.5; done
  alive || { echo "MariaDB did not start, see $RUN/mariadb.log" >&2; exit 1; }
fi

sql <<SQL
CREATE DATABASE IF NOT EXISTS normevel CHARACTER SET utf8mb4 COLLATE $COLL;
CREATE DATABASE IF NOT EXISTS oracle CHARACTER SET utf8mb4 COLLATE $COLL;
CREATE USER IF NOT EXISTS 'normevel'@'127.0.0.1' IDENTIFIED BY 'normevel';
CREATE USER IF NOT EXISTS 'normevel'@'localhost' IDENTIFIED BY 'normevel';
GRANT ALL ON normevel.* TO 'normevel'@'127.0.0.1';
GRANT ALL ON normevel.* TO 'normevel'@'localhost';
GRANT ALL ON oracle.* TO 'normevel'@'127.0.0.1';
GRANT ALL ON oracle.* TO 'normevel'@'localhost';
FLUSH PRIVILEGES;
SQL

# database/*.sql in name order (byte order), every start; a broken file is reported and the others still load.
LC_COLLATE=C
for f in "$ROOT"/database/*.sql; do
  [ -e "$f" ] || continue
  sql normevel < "$f" || echo "WARNING: loading $(basename "$f") into normevel failed" >&2
done
# Report templates: database/reports/<ReportID>/report.sql and the .frx bytes.
CNF="$CNF" bash "$HERE/load-reports.sh" "$ROOT"
# The Oracle source views of the Oracle stand-in, as tables with sample rows.
sql oracle < "$HERE/../Oracle/oracle.sql" || echo "WARNING: loading oracle.sql failed" >&2

# The stand-in itself: stop an old one, build, start in the background.
"$HERE/stop.sh" --stand-in-only
OUT="$RUN/sqlserver"
dotnet build "$HERE/SqlServer.vbproj" -c Release -o "$OUT" -nologo -v q >"$RUN/sqlserver-build.log" 2>&1 || { cat "$RUN/sqlserver-build.log" >&2; exit 1; }
cp "$HERE/settings.ini" "$OUT/settings.ini"
PORT=$(sed -n 's/^Port=//p' "$HERE/settings.ini" | tr -d '\r')
nohup dotnet "$OUT/SqlServerStandIn.dll" >"$RUN/sqlserver.log" 2>&1 &
echo $! > "$RUN/sqlserver.pid"
for i in $(seq 1 60); do (exec 3<>/dev/tcp/127.0.0.1/${PORT:-14330}) 2>/dev/null && break; sleep 0.5; done
(exec 3<>/dev/tcp/127.0.0.1/${PORT:-14330}) 2>/dev/null || { echo "stand-in did not start, see $RUN/sqlserver.log" >&2; exit 1; }
echo "MariaDB on 127.0.0.1:3307, SQL Server stand-in on 127.0.0.1:${PORT:-14330}"
