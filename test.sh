#!/bin/bash
# Builds every project of BackEnd.sln and runs all tests under Mono, as the programs' users run them:
# German culture (LANG=de_DE.UTF-8) and backslash paths (MONO_IOMAP=all).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build BackEnd.sln -nologo -v q -clp:ErrorsOnly
export LANG=de_DE.UTF-8 MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
run=(timeout -k 30 300 mono "$runner")
if [ -z "${DISPLAY:-}" ] && command -v xvfb-run >/dev/null; then run=(xvfb-run -a "${run[@]}"); fi
# One runner process per test assembly: under Mono, unloading the second assembly's app domain after the first's
# (both with web stand-in traffic) now and then hangs in the timer thread.
# RazorEngine (024) compiles its templates against every assembly loaded in the test domain; the NuGet
# System.Memory that other parts' tests load clashes there with Mono's own Span, so 024 runs on its own.
razor=CsTests.P024_FuzzyReportsTests
# Even alone, a runner now and then hangs there after "Finished": xunit's last Task.Delay in the test domain wakes
# Mono's timer thread just as the unload aborts it. A runner that outlasts its time limit is run once more.
run_tests() { for try in 1 2; do rc=0; "${run[@]}" "$@" || rc=$?; [ $rc = 124 ] || [ $rc = 137 ] || break; done; return $rc; }
status=0
run_tests tests/CsTests/bin/Debug/net48/CsTests.dll -parallel none -noclass $razor "$@" || status=$?
run_tests tests/CsTests/bin/Debug/net48/CsTests.dll -parallel none -class $razor "$@" || status=$?
run_tests tests/VbTests/bin/Debug/net48/VbTests.dll -parallel none "$@" || status=$?
exit $status
