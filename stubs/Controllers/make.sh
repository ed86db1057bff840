#!/usr/bin/env bash
# Points the server's portal discovery (UDP "AYT??") in the install folder $1 at this machine,
# where the controller stand-in (Controllers.exe) answers: Sistem parameter PortalDiscoveryAddress.
set -euo pipefail
db="${1:?install folder}/Database/NSistem.accdb"
[ -f "$db" ] || exit 0
sqlite3 "$db" "INSERT INTO Sistem (Parameter, Value1) SELECT 'PortalDiscoveryAddress', '127.0.0.1' WHERE NOT EXISTS (SELECT 1 FROM Sistem WHERE Parameter = 'PortalDiscoveryAddress');"
