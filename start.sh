#!/usr/bin/env bash
# Installs what the machine lacks, builds Pedidos, creates its three databases from the schema
# files when they are missing, and starts the program (under xvfb-run where there is no display).
set -e
cd "$(dirname "$0")"
./instalar.sh
dotnet build src/Pedidos.vbproj -nologo -v q
out=src/bin/Debug/net48
for db in Pedidos WPED01 Transporte; do
  [ -f "$out/Dados/$db.mdb" ] || sqlite3 "$out/Dados/$db.mdb" < "$out/Dados/$db.sql"
done
export LANG=pt_BR.UTF-8 MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then exec mono "$out/Pedidos.exe"; else exec xvfb-run -a mono "$out/Pedidos.exe"; fi
