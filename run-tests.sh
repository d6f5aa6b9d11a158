#!/usr/bin/env bash
# Builds everything and runs all tests under Mono in a virtual display.
# Prints "N passed, N failed" last and exits non-zero when a test fails.
set -u
cd "$(dirname "$0")"
dotnet build tests/CHROMUtilities.Tests.vbproj -c Release -nologo -v q -clp:ErrorsOnly\;NoSummary || { echo "0 passed, 1 failed"; exit 2; }
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: *//')
results=tests/bin/Release/net48/results.xml
rm -f "$results"
# The dialogs load their state when activated, which on X needs a window manager.
MONO_IOMAP=all xvfb-run -a bash -c 'openbox >/dev/null 2>&1 & sleep 1; exec mono "$0" "$@"' \
  "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Release/net48/CHROMUtilities.Tests.dll -noshadow -xml "$results"
rc=$?
[ -f "$results" ] || { echo "0 passed, 1 failed"; exit 1; }
passed=$(grep -o '<assembly [^>]*' "$results" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
failed=$(grep -o '<assembly [^>]*' "$results" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*')
errors=$(grep -o '<assembly [^>]*' "$results" | grep -o ' errors="[0-9]*"' | grep -o '[0-9]*')
echo "$passed passed, $((failed + errors)) failed"
exit $rc
