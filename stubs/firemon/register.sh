#!/bin/sh
# Stand-in for the MS Access ODBC driver of the FireMon database: registers the driver name
# "Microsoft Access Driver (*.mdb)" to Debian's SQLite3 ODBC driver (stubs/firemon/odbcinst.ini).
# Run as root; a second run changes nothing.
cd "$(dirname "$0")"
odbcinst -q -d -n "Microsoft Access Driver (*.mdb)" >/dev/null 2>&1 && exit 0
odbcinst -i -d -f odbcinst.ini
