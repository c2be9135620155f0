#!/usr/bin/env bash
# Starts everything on a fresh database, builds the tests and runs them under Mono.
set -uo pipefail
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
EMR_FRESH_DB=1 bash "$ROOT/scripts/start.sh" || exit 1
dotnet build "$ROOT/tests/App.Tests.vbproj" -nologo -v q || exit 1
PACKAGES="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')"
mono "$PACKAGES/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" "$ROOT/tests/bin/App.Tests.dll" -parallel none | tee "$ROOT/.run/tests.log"
status=${PIPESTATUS[0]}
# The plain closing line: N passed, N failed.
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$ROOT/.run/tests.log" |
  { read -r total errors failed skipped || exit 1; echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed, $skipped skipped"; }
exit "$status"
