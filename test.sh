#!/usr/bin/env bash
# Builds every project in Curricula.sln and runs all test assemblies under Mono and Xvfb.
# Prints one closing line "N passed, N failed, N skipped"; exits non-zero if a build or a test fails.
# The tests run with a HOME of their own, so that settings a session left in ~ do not reach them. An assembly
# whose runner died without its summary (Mono aborts now and then) shows the start of the crash and runs once more.
set -u
cd "$(dirname "$0")"
dotnet build Curricula.sln -v q -nologo || { echo "0 passed, 1 failed"; exit 1; }
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
export MONO_IOMAP=all
export HOME=$(mktemp -d)
run() { timeout 2700 xvfb-run -a mono "$runner" "$1" -noshadow -parallel none 2>&1; }
passed=0; failed=0; skipped=0
for dll in tests/*/bin/Debug/*.Tests.dll; do
  [ -f "$dll" ] || continue
  out=$(run "$dll")
  if ! echo "$out" | grep -qE 'Total: [0-9]+'; then
    echo "$out" | grep -m1 -A30 -E 'Native stacktrace|Assertion|Got a SIG|FATAL|Stacktrace:'
    echo "$dll: the runner died without its summary; running it once more"
    out=$(run "$dll")
  fi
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
