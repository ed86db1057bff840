#!/usr/bin/env bash
# Install step of the SQL Server stand-in: puts the SQL mode's schema scripts into the install
# folder $1 as Database/SQL (the stand-in's default schema folder): Schema.txt, the SQL-only
# script and the Access scripts it names, so a new database can be made from them.
set -euo pipefail
out=${1:?install folder}
here="$(cd "$(dirname "$0")" && pwd)"
db="$here/../../007_QuaviDex/Database"
mkdir -p "$out/Database/SQL"
cp -f "$db"/SQL/Schema.txt "$db"/SQL/*.sql "$out/Database/SQL/"
grep -v '^#' "$db/SQL/Schema.txt" | while read -r f; do
  [ -z "$f" ] && continue
  [ -f "$db/SQL/$f" ] || cp -f "$db/$f" "$out/Database/SQL/$f"
done
exit 0
