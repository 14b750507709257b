#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono, in a virtual display when
# there is none, and prints a closing "N passed, N failed" line.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests -nologo -v q
dotnet build stubs/HATC60Device -nologo -v q
runner=$(dotnet msbuild tests -nologo -getProperty:XunitConsole48Path)
display=()
[ -n "${DISPLAY:-}" ] || display=(xvfb-run -a)
export MONO_IOMAP=all MONO_CONFIG=$(bash stubs/mono-config.sh)
log=$(mktemp)
set +e
"${display[@]}" mono "$runner" tests/bin/Debug/net48/HATC60.Tests.dll -parallel none "$@" > "$log" 2>&1
status=$?
cat "$log"
set -e
total=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$log" | tail -1 | grep -o '[0-9]*' | tr '\n' ' ')
read -r all errors failed skipped <<< "${total:-0 1 0 0}"
echo "$((all - errors - failed - skipped)) passed, $((errors + failed)) failed, $skipped skipped"
exit "$status"
