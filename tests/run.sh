#!/usr/bin/env bash
# Builds the library, its stand-ins, the example and the tests, then runs every test under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build examples/Example.vbproj -nologo -v q
dotnet build tests/Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
out=$(mktemp)
set +e
xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/net48/Tests.dll -parallel none | tee "$out"
rc=${PIPESTATUS[0]}
set -e
# The closing line in plain words: N passed, N failed.
awk '/Total:/ { gsub(",", ""); for (i = 1; i < NF; i++) v[$i] = $(i + 1); found = 1 }
     END { if (found) print v["Total:"] - v["Failed:"] - v["Errors:"] - v["Skipped:"] " passed, " v["Failed:"] + v["Errors:"] " failed" }' "$out"
exit "$rc"
