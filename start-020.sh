#!/bin/bash
# Starts 020 JTL-Connector under the current display (DISPLAY) as its users run it: German culture and
# backslash paths. Builds the program and the SQL Server stand-in (stubs/SqlServerStandIn) first, starts the
# stand-in on 127.0.0.1:PORT (default 14330) and stops it when the program ends. In the program's settings enter
# server 127.0.0.1,PORT, database eazybusiness, user sa, password StandIn1.
set -euo pipefail
cd "$(dirname "$0")"
port="${1:-14330}"
for project in 020_IxnoviaApplicationJTLConnector/src/IxnoviaApplicationJTLConnector.vbproj stubs/SqlServerStandIn/SqlServerStandIn.csproj; do
  dotnet build "$project" -nologo -v q -clp:ErrorsOnly
done
export LANG=de_DE.UTF-8 MONO_IOMAP=all
mono stubs/SqlServerStandIn/bin/Debug/net48/SqlServerStandIn.exe "$port" sa StandIn1 &
standin=$!
trap 'kill $standin 2>/dev/null' EXIT
for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/"$port") 2>/dev/null && break; sleep 0.2; done
mono 020_IxnoviaApplicationJTLConnector/src/bin/Debug/net48/IxnoviaApplicationJTLConnector.exe
