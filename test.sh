#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs all tests under Mono and Xvfb.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build tests -v q -nologo -clp:ErrorsOnly || exit 1
runner="$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export XDG_DATA_HOME="$(mktemp -d)" MONO_IOMAP=all
xvfb-run -a mono "$runner" tests/bin/Debug/net48/Tests.dll -noappdomain -parallel none 2>&1 | tee "$XDG_DATA_HOME/out.txt"
status=${PIPESTATUS[0]}
summary=$(grep -E 'Total: [0-9]+' "$XDG_DATA_HOME/out.txt" | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$summary"); failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$summary")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$summary"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$summary")
echo "${summary:+$((total - failed - skipped)) passed, $((failed + errors)) failed}"
exit $status
