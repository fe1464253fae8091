#!/bin/bash
# Starts 001 Lohnkompressor under the current display (DISPLAY) as its users run it: German culture and
# backslash paths. Builds the program first; the Excel stand-in (stubs/Excel) comes with it.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build 001_IxnoviaApplicationLohnkompressor/src/IxnoviaApplicationLohnkompressor.vbproj -nologo -v q -clp:ErrorsOnly
export LANG=de_DE.UTF-8 MONO_IOMAP=all
exec mono 001_IxnoviaApplicationLohnkompressor/src/bin/Debug/net48/IxnoviaApplicationLohnkompressor.exe "$@"
