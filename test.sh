#!/usr/bin/env bash
# Builds every part and runs all tests (xunit's console runner under Mono, in a virtual X display).
set -uo pipefail
cd "$(dirname "$0")"
dotnet build Samples.slnx || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: *//')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# Mono's file dialogs keep their state under HOME: each run starts from a fresh one.
home=$(mktemp -d)
passed=0 failed=0 status=0
server=99
for dll in $(find . -path '*/tests/bin/Debug/net48/*.Tests.dll' | sort); do
  # Each run takes the next display number: the last run's X server may still be shutting down.
  server=$((server + 1))
  out=$(HOME=$home MONO_IOMAP=all timeout 900 xvfb-run -a -n $server mono "$runner" "$dll" -parallel none -noshadow 2>&1) || status=1
  echo "$out"
  summary=$(echo "$out" | grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' | tail -1)
  [ -n "$summary" ] || { status=1; continue; }
  read -r total errors fail skipped <<<"$(echo "$summary" | tr -dc '0-9 ' | tr -s ' ')"
  passed=$((passed + total - fail - skipped)); failed=$((failed + fail + errors))
done
echo "$passed passed, $failed failed"
exit $status
