#!/bin/bash
# Builds everything and runs the tests under Mono; prints "N passed, N failed".
set -eo pipefail
cd "$(dirname "$0")"
RUNNER=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
rm -f "$(dirname "$RUNNER")/DB/FastContent.MDB"
dotnet build tests/FastContent.Tests.vbproj -nologo -v q
source stubs/WebStandIn/serve.sh
export MONO_IOMAP=all
set +e
mono "$RUNNER" tests/bin/Debug/net48/FastContent.Tests.dll -noshadow | tee /tmp/fastcontent-tests.log
set -e
SUMMARY=$(grep -E "Total: [0-9]+" /tmp/fastcontent-tests.log | tail -1)
TOTAL=$(echo "$SUMMARY" | sed -E 's/.*Total: ([0-9]+).*/\1/')
FAILED=$(echo "$SUMMARY" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
ERRORS=$(echo "$SUMMARY" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
SKIPPED=$(echo "$SUMMARY" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
TOTAL=${TOTAL:-0}; FAILED=$(( ${FAILED:-0} + ${ERRORS:-0} ))
echo "$(( TOTAL - FAILED - ${SKIPPED:-0} )) passed, $FAILED failed"
[ "$TOTAL" -gt 0 ] && [ "$FAILED" -eq 0 ]
