#!/usr/bin/env bash
# Starts MelreTo as a user would: the SQL Server stand-in (stubs/SqlServer) with the schema on a
# new database, then the program in the run folder run/, where the access file stands under the
# name the program opens. The stand-in stops when the program ends.
set -euo pipefail
cd "$(dirname "$0")"
[ -f src/bin/Debug/net48/MelreTo.exe ] || dotnet build src/MelreTo.vbproj
[ -f stubs/SqlServer/bin/Debug/net10.0/SqlServerStandIn.dll ] || dotnet build stubs/SqlServer/SqlServerStandIn.vbproj
mkdir -p run
cp sample/AcessoBancoDadosSistema.txt 'run/C:\Taltedex_\Banco\AcessoBancoDadosSistema.txt'
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServerStandIn.dll 14330 melreto 'Senha#2026' run/data MelreTo src/Schema.sql &
sql=$!
trap 'kill $sql 2>/dev/null' EXIT
for _ in $(seq 100); do (: </dev/tcp/127.0.0.1/14330) 2>/dev/null && break; sleep 0.1; done
cd run
export XDG_DATA_HOME="$PWD/settings" MELRETO_OUTBOX="$PWD/Outbox"
if [ -n "${DISPLAY:-}" ]; then mono ../src/bin/Debug/net48/MelreTo.exe; else xvfb-run -a -s -noreset mono ../src/bin/Debug/net48/MelreTo.exe; fi
