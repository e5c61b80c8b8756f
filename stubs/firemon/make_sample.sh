#!/bin/sh
# Stand-in for a FireMon database (MS Access, reached through ODBC): builds the small SQLite
# sample from sample.sql. `make_sample.sh [file]`, default stubs/firemon/sample.mdb; an old file
# is replaced.
d=$(dirname "$0")
f=${1:-$d/sample.mdb}
rm -f "$f"
sqlite3 "$f" < "$d/sample.sql"
