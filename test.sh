#!/usr/bin/env bash
# Builds the three parts and the tests, then runs every test assembly under Mono on Xvfb.
set -eu
cd "$(dirname "$0")"
dotnet build ZenvoNex.sln -nologo -v q -clp:ErrorsOnly
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
log=$(mktemp)
set +e
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/*/bin/Debug/net48/*.Tests.dll -noappdomain -parallel none 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
set -e
total=$(grep -oP 'Total: \K[0-9]+' "$log" | tail -1)
failed=$(grep -oP 'Total: [0-9]+, Errors: [0-9]+, Failed: \K[0-9]+' "$log" | tail -1)
errors=$(grep -oP 'Total: [0-9]+, Errors: \K[0-9]+' "$log" | tail -1)
echo "$(( ${total:-0} - ${failed:-0} )) passed, $(( ${failed:-0} + ${errors:-0} )) failed"
exit $rc
