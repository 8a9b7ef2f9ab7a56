#!/bin/bash
# Builds the program and its tests, then runs the tests under Mono (on Xvfb when there is no display).
set -e
cd "$(dirname "$0")/.."
dotnet build tests/DraveNia.Tests/DraveNia.Tests.vbproj -nologo -v q -clp:ErrorsOnly
RUNNER=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
export MONO_IOMAP=all
set +e
WRAP=(); [ -z "$DISPLAY" ] && WRAP=(xvfb-run -a -s "-screen 0 1280x1024x24")
"${WRAP[@]}" mono "$RUNNER" tests/DraveNia.Tests/bin/Debug/net48/DraveNia.Tests.dll -noshadow 2>&1 | tee /tmp/dravenia-tests.log | grep -v "^  at \|^   at "
rc=${PIPESTATUS[0]}
line=$(grep "Total: " /tmp/dravenia-tests.log | tail -1)
[ -n "$line" ] || line="Total: 0, Errors: 1, Failed: 0, Skipped: 0"
total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); failed=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/'); errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
exit $rc
