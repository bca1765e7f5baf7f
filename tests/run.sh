#!/usr/bin/env bash
# Builds the suite and its tests, runs every test assembly under Mono (with a display from Xvfb
# where none is set) and ends with one line: "N passed, N failed". An assembly whose results are
# written but whose process does not end (Mono's WinForms threads can hold it open) is stopped;
# one that runs past 20 minutes is stopped and counts as failed.
set -u
cd "$(dirname "$0")/.."
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"
fi
export MONO_IOMAP=all
dotnet build BillQuickSuite.sln -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
runner=$(ls ~/.nuget/packages/xunit.runner.console/*/tools/net48/xunit.console.exe | tail -n 1)
out=$(mktemp -d)
# The tests keep their settings (Mono's registry, under $HOME) apart from the user's.
export HOME="$out"
pass=0; fail=0
for dll in tests/*/bin/Debug/*.Tests.dll; do
  name=$(basename "$dll" .dll)
  xml="$out/$name.xml"
  mono "$runner" "$dll" -noshadow -parallel none -xml "$xml" &
  pid=$!; t=0
  while kill -0 "$pid" 2>/dev/null; do
    if [ -s "$xml" ]; then sleep 10; kill -9 "$pid" 2>/dev/null; break; fi
    sleep 1; t=$((t + 1))
    if [ "$t" -ge 1200 ]; then kill -9 "$pid" 2>/dev/null; break; fi
  done
  wait "$pid" 2>/dev/null
  if [ -s "$xml" ]; then
    t=$(grep -o '<assembly [^>]*' "$xml" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
    f=$(grep -o '<assembly [^>]*' "$xml" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*')
    pass=$((pass + ${t:-0})); fail=$((fail + ${f:-0}))
  else
    echo "$name: no results"; fail=$((fail + 1))
  fi
done
echo "$pass passed, $fail failed"
[ "$fail" -eq 0 ]
