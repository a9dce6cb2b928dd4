#!/usr/bin/env bash
# Runs the built tests under Mono and Xvfb, one runner per test class (a class whose run dies counts
# all its tests as failed); prints "N passed, N failed" after the runners' summaries.
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
bin=tests/SmartPOS.Tests/bin/Release/SmartPOS.Tests.dll
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
classes=${TEST_CLASSES:-$(grep -l "<Fact\|<Theory" tests/SmartPOS.Tests/*.vb | xargs grep -h -oP "^Public Class \K\w+Tests\b")}
passed=0; failed=0; rc=0
for c in $classes; do
  out=$(mktemp)
  # each class starts on a machine of its own: a new user registry (the program's settings) and user config
  home=$(mktemp -d)
  HOME=$home timeout 900 xvfb-run -a mono "$runner" "$bin" -noshadow -parallel none -class "SmartPOS.Tests.$c" 2>&1 | tee "$out"
  total=$(grep -oE 'Total: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+')
  if [ -z "$total" ]; then
    n=$(grep -h -c "<Fact\|<Theory" "tests/SmartPOS.Tests/$c.vb" 2>/dev/null || echo 1)
    echo "!! the run of $c ended without a summary: its $n tests count as failed"
    failed=$((failed + n)); rc=1; continue
  fi
  f=$(grep -oE 'Failed: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+'); s=$(grep -oE 'Skipped: [0-9]+' "$out" | tail -1 | grep -oE '[0-9]+')
  passed=$((passed + total - ${f:-0} - ${s:-0})); failed=$((failed + ${f:-0}))
  [ "${f:-0}" = 0 ] || rc=1
  rm -rf "$out" "$home"
done
echo "$passed passed, $failed failed"
exit $rc
