#!/usr/bin/env bash
# Builds the three parts and the tests, then runs every test assembly under Mono on Xvfb.
set -eu
cd "$(dirname "$0")"
dotnet build ZenvoNex.sln -nologo -v q -clp:ErrorsOnly
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
log=$(mktemp)
set +e
# One process per test assembly: Mono binds its WinForms synchronization context to the first thread
# that touches it, and an assembly's tests must not leave it on a thread that the next one never pumps.
rc=0
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
  xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$dll" -noappdomain -parallel none 2>&1 | tee -a "$log"
  [ "${PIPESTATUS[0]}" = 0 ] || rc=1
done
set -e
read -r passed failed < <(grep -oP 'Total: \K[0-9]+, Errors: [0-9]+, Failed: [0-9]+' "$log" | tr -d ',' | awk '{t+=$1; e+=$3; f+=$5} END {print t-f, f+e}')
echo "${passed:-0} passed, ${failed:-0} failed"
exit $rc
