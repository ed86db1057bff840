#!/usr/bin/env bash
# Makes the server's databases in the install folder $1 from the scripts in Database/: an .accdb
# here is a SQLite file, read through the Access database stand-in (stubs/OleDb).
#   Blank Database\NSistem.accdb, Nastani.accdb, NEvents.accdb  - made anew on every build
#   Database\*.accdb                                          - made only where missing, so data stays
# Also puts the client's Excel export template (001_AlveZo/template.xls) beside the programs.
set -euo pipefail
out=${1:?install folder}
cd "$(dirname "$0")"
command -v sqlite3 >/dev/null || { apt-get update -qq && apt-get install -y -qq sqlite3 >/dev/null; }

blank="$out/Blank Database"
mkdir -p "$blank" "$out/Database"
for db in NSistem Nastani NEvents; do
  rm -f "$blank/$db.accdb.new"
  sqlite3 "$blank/$db.accdb.new" < "Database/$db.sql"
  [ -f "Database/$db.seed.sql" ] && sqlite3 "$blank/$db.accdb.new" < "Database/$db.seed.sql"
  mv -f "$blank/$db.accdb.new" "$blank/$db.accdb"
  [ -f "$out/Database/$db.accdb" ] || cp "$blank/$db.accdb" "$out/Database/$db.accdb"
done

# The server keeps users' text logs in TextLogs\ beside itself.
mkdir -p "$out/TextLogs"

[ -f ../001_AlveZo/template.xls ] && cp -f ../001_AlveZo/template.xls "$out/template.xls"
exit 0
