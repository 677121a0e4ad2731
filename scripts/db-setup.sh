#!/bin/sh
# Starts the local Firebird 3 server (Debian's firebird3.0-server) and creates the DOMO database
# on 127.0.0.1 with its user DOMOUSR, the schema and the reference rows of src/db, when it is
# missing or with --new (which empties it).
set -e
here=$(cd "$(dirname "$0")/.." && pwd)
conf=/etc/firebird/3.0
data=/var/lib/firebird/3.0/data/domo.fdb
pw=$(sed -n 's/^ISC_PASSWORD=//p' $conf/SYSDBA.password | tr -d '"')
grep -q '^domo *=' $conf/databases.conf || echo "domo = $data" >> $conf/databases.conf
if ! pgrep -x fbguard >/dev/null; then
  su -s /bin/sh firebird -c "/usr/sbin/fbguard -daemon -forever"
fi
for i in $(seq 1 30); do
  (echo > /dev/tcp/127.0.0.1/3050) 2>/dev/null && break || sleep 1
done
if [ -f $data ] && [ "${1:-}" != "--new" ]; then echo "database domo running on 127.0.0.1"; exit 0; fi
rm -f $data
isql-fb -q -user SYSDBA -password "$pw" <<SQL
CREATE DATABASE '127.0.0.1:$data';
CREATE OR ALTER USER DOMOUSR PASSWORD '<password>';
GRANT CREATE DATABASE TO USER DOMOUSR;
COMMIT;
DROP DATABASE;
SQL
isql-fb -q <<SQL
CREATE DATABASE '127.0.0.1:$data' USER 'DOMOUSR' PASSWORD '<password>' DEFAULT CHARACTER SET UTF8;
SQL
isql-fb -q -user DOMOUSR -password '<password>' -i "$here/src/db/schema.sql" 127.0.0.1:domo
isql-fb -q -user DOMOUSR -password '<password>' -i "$here/src/db/data.sql" 127.0.0.1:domo
echo "database domo ready on 127.0.0.1"
