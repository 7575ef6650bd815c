#!/bin/sh
# Makes the accounting package's sample source database (PastelSource.sql) as an SQLite file, through
# the SQLite ODBC driver that libsqliteodbc registers as "SQLite3":  make-source.sh ~/pastel.db
set -e
rm -f "$1"
grep -v '^--' "$(dirname "$0")/PastelSource.sql" | isql -b -k "Driver=SQLite3;Database=$1" >/dev/null
