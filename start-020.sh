#!/bin/bash
# Starts 020 JTL-Connector under the current display, with the SQL Server stand-in (stubs/SqlServerStandIn)
# on 127.0.0.1:PORT (default 14330). In the program's settings enter server 127.0.0.1,PORT,
# database eazybusiness, user sa, password StandIn1. The stand-in stops when the program ends.
set -euo pipefail
cd "$(dirname "$0")"
port="${1:-14330}"
exe=020_IxnoviaApplicationJTLConnector/src/bin/Debug/net48/IxnoviaApplicationJTLConnector.exe
standin=stubs/SqlServerStandIn/bin/Debug/net48/SqlServerStandIn.exe
[ -f "$exe" ] && [ -f "$standin" ] || for p in 020_IxnoviaApplicationJTLConnector/src/IxnoviaApplicationJTLConnector.vbproj stubs/SqlServerStandIn/SqlServerStandIn.csproj; do
  dotnet build "$p" -nologo -v q -clp:ErrorsOnly; done
export LANG=de_DE.UTF-8 MONO_IOMAP=all
mono "$standin" "$port" sa StandIn1 &
standin_pid=$!
trap 'kill $standin_pid 2>/dev/null' EXIT
for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/"$port") 2>/dev/null && break; sleep 0.2; done
mono "$exe"
