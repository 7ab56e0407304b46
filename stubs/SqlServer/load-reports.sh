#!/bin/bash
# Stand-in for SQL Server: loads the report templates. Usage: [CNF=defaults-file] load-reports.sh [ROOT]
# For every ROOT/database/reports/<ReportID>/ (ROOT defaults to the tree this script lives in) it runs report.sql
# into the normevel database, then puts each .frx file's bytes into FR_tblFastReport.FileSource of the row with
# FolderName = the folder name and FileName = the file name. The defaults-file is $CNF (start.sh passes its own),
# else run/my.cnf of this script's tree.
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "${1:-$HERE/../..}" && pwd)"
[ -n "$CNF" ] || CNF="$HERE/../../run/my.cnf"
sql() { mariadb --defaults-file="$CNF" -uroot --default-character-set=utf8mb4 normevel "$@"; }
q() { printf "%s" "$1" | sed "s/'/''/g"; }
LC_COLLATE=C
for d in "$ROOT"/database/reports/*/; do
  [ -d "$d" ] || continue
  folder="$(basename "$d")"
  if [ -f "$d/report.sql" ]; then
    sql < "$d/report.sql" || { echo "WARNING: loading reports/$folder/report.sql failed" >&2; continue; }
  fi
  for f in "$d"*.frx; do
    [ -e "$f" ] || continue
    { printf "UPDATE FR_tblFastReport SET FileSource = FROM_BASE64('"; base64 -w0 "$f"
      printf "') WHERE FolderName = '%s' AND FileName = '%s';\n" "$(q "$folder")" "$(q "$(basename "$f")")"
    } | sql || echo "WARNING: loading reports/$folder/$(basename "$f") failed" >&2
  done
done
exit 0
