#!/usr/bin/env bash
# Builds the suite and its tests, runs every test assembly under Mono (with a display from Xvfb
# where none is set) and ends with one line: "N passed, N failed". A test assembly that runs past 20
# minutes is stopped and counts as failed.
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build BillQuickSuite.sln -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
runner=$(ls ~/.nuget/packages/xunit.runner.console/*/tools/net48/xunit.console.exe | tail -n 1)
out=$(mktemp -d)
pass=0; fail=0
for dll in tests/*/bin/Debug/*.Tests.dll; do
  name=$(basename "$dll" .dll)
  if [ -n "${DISPLAY:-}" ]; then
    timeout -k 10 1200 mono "$runner" "$dll" -noshadow -parallel none -xml "$out/$name.xml"
  else
    timeout -k 10 1200 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$dll" -noshadow -parallel none -xml "$out/$name.xml"
  fi
  if [ -f "$out/$name.xml" ]; then
    t=$(grep -o '<assembly [^>]*' "$out/$name.xml" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
    f=$(grep -o '<assembly [^>]*' "$out/$name.xml" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*')
    pass=$((pass + ${t:-0})); fail=$((fail + ${f:-0}))
  else
    fail=$((fail + 1))
  fi
done
echo "$pass passed, $fail failed"
[ "$fail" -eq 0 ]
