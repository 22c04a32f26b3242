#!/usr/bin/env bash
# Builds CollectionXT.sln and runs the tests under Mono (inside xvfb-run when there is no display).
set -e
cd "$(dirname "$0")"
. ./scripts/setup.sh
dotnet build CollectionXT.sln -v:q -nologo 2>&1 | grep -E " error |Build succeeded" | sort -u
[ "${PIPESTATUS[0]}" = 0 ] || { echo "build failed"; exit 1; }
start_webservices tests/bin/Debug
OUTFILE=$(mktemp)
# The runner sits beside the tests, so that the program's folder (Application.StartupPath) is theirs.
find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -maxdepth 1 -type f -exec cp {} tests/bin/Debug/ \;
RUNNER=tests/bin/Debug/xunit.console.exe
set +e
# Mono itself sometimes aborts in native code (no summary then), and its crash report may hang
# (killed after the time limit): such a run is made once more.
for attempt in 1 2; do
  with_display timeout -k 10 600 mono "$RUNNER" tests/bin/Debug/CollectionXT.Tests.dll -noshadow "$@" | tee "$OUTFILE"
  rc=${PIPESTATUS[0]}
  grep -qE "Total: [0-9]+, Errors" "$OUTFILE" && break
done
set -e
stop_webservices
line=$(grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" "$OUTFILE" | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
[ -n "$line" ] || { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
[ "$rc" = 0 ] && [ "$failed" = 0 ] && [ "$errors" = 0 ]
