#!/usr/bin/env bash
# Builds every project in Curricula.sln and runs all test assemblies under Mono and Xvfb.
# Prints one closing line "N passed, N failed, N skipped"; exits non-zero if a build or a test fails.
set -u
cd "$(dirname "$0")"
dotnet build Curricula.sln -v q -nologo || { echo "0 passed, 1 failed"; exit 1; }
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
export MONO_IOMAP=all
passed=0; failed=0; skipped=0
for dll in tests/*/bin/Debug/*.Tests.dll; do
  [ -f "$dll" ] || continue
  out=$(timeout 1800 xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none 2>&1)
  echo "$out" | grep -vE '^\s*$' | tail -40
  line=$(echo "$out" | grep -E 'Total: [0-9]+' | tail -1)
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); bad=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  errs=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  skip=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  if [ -z "$line" ]; then failed=$((failed+1)); continue; fi
  passed=$((passed+total-bad-skip)); failed=$((failed+bad+errs)); skipped=$((skipped+skip))
done
echo "$passed passed, $failed failed, $skipped skipped"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
