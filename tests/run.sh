#!/usr/bin/env bash
# Builds the whole suite, then runs every test project under tests/ with the xunit console runner under Mono,
# in a virtual display. Ends with one line: "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
if ! dotnet build ReportRunnerSuite.sln -nologo -v:q; then
  echo "0 passed, 1 failed"
  exit 1
fi
pkgs=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: *//')
runner="$pkgs/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
pass=0; fail=0
# the machine registry (HKLM) of the test runs: a new folder, writable without root
export MONO_REGISTRY_PATH="$(mktemp -d)"
for proj in $(dotnet sln ReportRunnerSuite.sln list | grep -E '^tests/.*\.Tests\.vbproj$'); do
  name=$(basename "$proj" .vbproj)
  dll="$(dirname "$proj")/bin/Debug/net48/$name.dll"
  out=$(MONO_IOMAP=all timeout 1800 xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none 2>&1)
  echo "$out"
  line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" | tail -1)
  if [ -z "$line" ]; then
    echo "$name: no test summary"
    fail=$((fail + 1)); continue
  fi
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  failed=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  pass=$((pass + total - failed - skipped)); fail=$((fail + failed + errors))
done
echo "$pass passed, $fail failed"
[ "$fail" -eq 0 ]
