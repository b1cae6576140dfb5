#!/bin/sh
# Builds everything (build.sh), then runs the Visual Basic tests of tests/ under Mono, inside Xvfb
# when there is no display, and ends with the line "N passed, N failed".
cd "$(dirname "$0")"
sh build.sh || { echo "0 passed, 1 failed"; exit 1; }
MONO_REGISTRY_PATH=$(mktemp -d)
export MONO_IOMAP=all MONO_REGISTRY_PATH
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
set -- mono "$runner" tests/bin/Debug/net48/Tests.dll -parallel none -noshadow
[ -n "${DISPLAY:-}" ] || set -- xvfb-run -a -s "-screen 0 1280x1024x24" "$@"
"$@" > tests/result.log 2>&1
rc=$?
# now and then the new Xvfb refuses the test process (seen twice in some 25 runs): run once more then
if grep -q "Could not open display" tests/result.log; then
  rm -rf "$MONO_REGISTRY_PATH"
  MONO_REGISTRY_PATH=$(mktemp -d)
  "$@" > tests/result.log 2>&1
  rc=$?
fi
cat tests/result.log
rm -rf "$MONO_REGISTRY_PATH"
summary=$(grep "Total:" tests/result.log | tail -1)
total=$(echo "$summary" | sed -n 's/.*Total: \([0-9]*\).*/\1/p')
failed=$(echo "$summary" | sed -n 's/.*Failed: \([0-9]*\).*/\1/p')
errors=$(echo "$summary" | sed -n 's/.*Errors: \([0-9]*\).*/\1/p')
[ -n "$total" ] || { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed)) passed, $((failed + errors)) failed"
[ "$rc" -eq 0 ] && [ "$failed" -eq 0 ] && [ "$errors" -eq 0 ]
