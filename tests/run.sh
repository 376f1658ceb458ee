#!/bin/bash
# Builds the whole solution and runs every test assembly under Mono and Xvfb.
cd "$(dirname "$0")/.." || exit 1
dotnet build SpeechTags.sln -c Release -nologo -v q || exit 1
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
status=0; total=0; failed=0
for dll in tests/*/bin/Release/net48/*.Tests.dll; do
  out=$(MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$dll" -noshadow 2>&1 < /dev/null) || status=1
  echo "$out"
  sum=$(echo "$out" | grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*' | tail -1)
  [ -z "$sum" ] && status=1
  set -- $(echo "$sum" | tr -dc '0-9 ')
  total=$((total + ${1:-0})); failed=$((failed + ${2:-0} + ${3:-0}))
done
echo "$((total - failed)) passed, $failed failed"
exit $status
