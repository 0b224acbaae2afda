#!/usr/bin/env bash
# Starts the stand-ins: the PDF printer (printer.sh) and the SQL Server stand-in (SqlServer/) on
# 127.0.0.1:1433 with the database file given (default ~/evradex.db), created from src/EVRADEX.sql
# when it does not exist.
set -e
cd "$(dirname "$0")/.."
bash stubs/printer.sh
dotnet build -nologo -v q stubs/SqlServer/SqlServer.vbproj
pkill -f 'SqlServer.exe 1433' || true
nohup mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe 1433 "${1:-$HOME/evradex.db}" src/EVRADEX.sql > /tmp/evradex-sqlserver.log 2>&1 &
for i in $(seq 40); do grep -q listening /tmp/evradex-sqlserver.log && exit 0; sleep 0.5; done
cat /tmp/evradex-sqlserver.log; exit 1
