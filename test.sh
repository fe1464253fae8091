#!/bin/bash
# Builds every project of BackEnd.sln and runs all tests under Mono, as the programs' users run them:
# German culture (LANG=de_DE.UTF-8) and backslash paths (MONO_IOMAP=all).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build BackEnd.sln -nologo -v q -clp:ErrorsOnly
export LANG=de_DE.UTF-8 MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# One runner process per test assembly: under Mono, unloading the second assembly's app domain after the first's
# (both with web stand-in traffic) now and then hangs in the timer thread.
status=0
for tests in tests/CsTests/bin/Debug/net48/CsTests.dll tests/VbTests/bin/Debug/net48/VbTests.dll; do
  run=(mono "$runner" "$tests" -parallel none "$@")
  if [ -z "${DISPLAY:-}" ] && command -v xvfb-run >/dev/null; then run=(xvfb-run -a "${run[@]}"); fi
  "${run[@]}" || status=$?
done
exit $status
