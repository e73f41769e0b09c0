#!/usr/bin/env bash
# Builds src/, stubs/ and tests/, runs the NUnit tests under Mono and Xvfb, and ends with the line
# "P passed, F failed".
set -uo pipefail
cd "$(dirname "$0")"
dotnet build RENLAVIO.Tests.vbproj -nologo -v q || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
out=$(mktemp -d)
MONO_IOMAP=all xvfb-run -a mono "$packages/nunit.consolerunner/3.22.0/tools/nunit3-console.exe" \
  bin/Debug/net48/RENLAVIO.Tests.dll --inprocess --noresult --work="$out" | tee "$out/log.txt"
rc=${PIPESTATUS[0]}
summary=$(grep -m1 "Test Count:" "$out/log.txt")
passed=$(sed -n 's/.*Passed: \([0-9]*\).*/\1/p' <<<"$summary")
failed=$(sed -n 's/.*Failed: \([0-9]*\).*/\1/p' <<<"$summary")
echo "${passed:-0} passed, ${failed:-0} failed"
exit $rc
