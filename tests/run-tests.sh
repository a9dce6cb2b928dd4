#!/usr/bin/env bash
# Runs the built tests under Mono and Xvfb; prints "N passed, N failed" after the runner's summary.
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
bin=tests/SmartPOS.Tests/bin/Release/SmartPOS.Tests.dll
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
out=$(mktemp)
xvfb-run -a mono "$runner" "$bin" -noshadow -parallel none -xml "$out.xml" 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
total=$(grep -oE 'Total: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+'); failed=$(grep -oE 'Failed: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+'); skipped=$(grep -oE 'Skipped: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+')
echo "$(( ${total:-0} - ${failed:-0} - ${skipped:-0} )) passed, ${failed:-0} failed"
exit $rc
