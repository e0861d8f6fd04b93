#!/bin/bash
# Builds every part that the tests reference, runs the tests under Mono and prints "N passed, N failed".
set -o pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build tests/Tests.vbproj -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
out=$(mktemp)
# The runner is copied beside the tests: the program reads its ini and menu files from the runner's folder.
mkdir -p tests/bin/runner && cp -r ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/. tests/bin/runner/
cd tests/bin
runner=runner/xunit.console.exe
mono "$runner" Tests.dll -noappdomain -parallel none >"$out" 2>&1 &
pid=$!
tail -n +1 -f --pid=$pid "$out" &
# Mono may abort or hang in libgdiplus freeing its objects at exit, after the summary: 60 s after it, the summary stands.
n=0
while kill -0 $pid 2>/dev/null; do
  sleep 1
  grep -qE 'Total: [0-9]+' "$out" && n=$((n + 1))
  [ $n -ge 60 ] && kill -9 $pid 2>/dev/null
done
wait $pid
rc=$?
sleep 1
line=$(grep -E 'Total: [0-9]+' "$out" | tail -1)
total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
failed=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
[ -z "$line" ] && { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
{ [ "$rc" = 0 ] || [ "$rc" = 134 ] || [ "$rc" = 137 ]; } && [ "$failed" = 0 ] && [ "$errors" = 0 ]
