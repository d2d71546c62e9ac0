#!/bin/sh
# Creates, on the local MariaDB, the register databases (registras, 9001_lorderio), the
# pass-control databases (w701s, pk, kontrole) and the accounts that Registras's connection
# strings name. Existing databases of these names are made anew. Run as the server's root.
set -e
cd "$(dirname "$0")"
account() { # database user
    mysql -e "DROP DATABASE IF EXISTS \`$1\`; CREATE DATABASE \`$1\`;
        CREATE USER IF NOT EXISTS '$2'@'%' IDENTIFIED BY '<password>';
        GRANT ALL ON \`$1\`.* TO '$2'@'%';"
}
account registras registras
account 9001_lorderio lorderio
account w701s w701s
account pk pk
account kontrole laisvas
for db in registras 9001_lorderio; do mysql "$db" < register.sql; done
for db in w701s pk kontrole; do mysql "$db" < control.sql; done
