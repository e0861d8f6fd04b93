#!/bin/bash
# Creates the VIP card database from VIPCard.sql on the local Firebird server (SYSDBA/masterkey).
# Usage: create_db.sh <database file>   e.g. create_db.sh out/DB/VIPCARDCLIENTDB.FDB
# The firebird server user must be able to write the file's folder; an existing file is kept.
set -e
DB=$(realpath -m "${1:?database file}")
[ -e "$DB" ] && { echo "exists: $DB"; exit 0; }
mkdir -p "$(dirname "$DB")"
chown firebird "$(dirname "$DB")" 2>/dev/null || chmod a+rwx "$(dirname "$DB")"
{ echo "CREATE DATABASE '127.0.0.1:$DB' USER 'SYSDBA' PASSWORD 'masterkey' PAGE_SIZE 8192 DEFAULT CHARACTER SET UTF8;"
  cat "$(dirname "$0")/VIPCard.sql"; echo "COMMIT;"; } | isql-fb -q -bail
echo "created: $DB"
