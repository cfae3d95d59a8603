#!/usr/bin/env bash
# The test command: installs what the machine lacks, builds and starts the site, runs the
# tests (dotnet test runs the net48 xunit tests on Mono) and ends with "N passed, N failed".
set -uo pipefail
ROOT=$(cd "$(dirname "$0")/.." && pwd)
export DOTNET_NOLOGO=1 DOTNET_CLI_TELEMETRY_OPTOUT=1
cd "$ROOT"

# Installs, builds, makes a fresh database and starts the site that the page tests call.
BILLING_RESET_DB=1 bash scripts/start.sh </dev/null || { echo "the site did not start" >&2; exit 1; }
trap 'bash scripts/stop.sh' EXIT

log=$(mktemp)
dotnet test tests/Tests.vbproj -nologo </dev/null 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
# Summary lines look like "Passed!  - Failed:     0, Passed:    32, Skipped:     0, Total: ...".
passed=$(grep -oE 'Passed: +[0-9]+' "$log" | awk '{s += $2} END {print s + 0}')
failed=$(grep -oE 'Failed: +[0-9]+' "$log" | awk '{s += $2} END {print s + 0}')
rm -f "$log"
[ "$rc" -ne 0 ] && [ "$failed" -eq 0 ] && failed=1
echo "$passed passed, $failed failed"
[ "$rc" -eq 0 ] && [ "$failed" -eq 0 ]
