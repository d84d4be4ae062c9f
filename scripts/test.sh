#!/usr/bin/env bash
# Builds the solution and runs every test under Mono and Xvfb. The program keeps its state in
# globals (connection, parameters, open forms), so each test class of Welvovik.Tests runs in its
# own test host, against a database welvovik_test created afresh for it.
set -uo pipefail
cd "$(dirname "$0")/.."
bash scripts/setup.sh welvovik_test fresh >/dev/null || exit 1
export MONO_IOMAP=all LANG=it_IT.UTF-8 DOTNET_CLI_UI_LANGUAGE=en VSLANG=1033
dotnet build Welvovik.sln -nologo -v q -clp:ErrorsOnly || exit 1
passed=0; failed=0; bad=""
run() {  # $1 project, $2 name, $3 optional filter
  local out log=/tmp/welvovik-test-$$.log rc pg w try
  for try in 1 2; do
    # own process group, so a test host left waiting (a modal dialog) is ended with the rest
    setsid xvfb-run -a dotnet test "$1" --no-build ${3:+--filter "$3"} >"$log" 2>&1 &
    pg=$!; ( sleep 240; kill -9 -- -$pg 2>/dev/null ) & w=$!
    wait $pg; rc=$?; kill $w 2>/dev/null; kill -9 -- -$pg 2>/dev/null
    out=$(cat "$log"); rm -f "$log"
    # Windows Forms could not start on the Xvfb display, so the tests of the class failed at their first control: once more
    echo "$out" | grep -qE "Could not open display|type initializer for 'System.Windows.Forms.(WindowsFormsSynchronizationContext|XplatUI)'" && [ $try = 1 ] || break
    echo "$2: no X display for Windows Forms, run again"; echo "$out" | grep -E "^\s*-{4,} " | sort -u
    bash scripts/setup.sh welvovik_test fresh >/dev/null || exit 1
  done
  echo "$out" | grep -E "^\s+Failed |Error Message|^\s*-{4,} |^\s+(Assert|System)\.|Passed!|Failed!|aborted|hang" | head -40
  local p f
  p=$(echo "$out" | sed -nE 's/.*Passed: +([0-9]+).*/\1/p' | tail -1); f=$(echo "$out" | sed -nE 's/.*Failed: +([0-9]+).*/\1/p' | tail -1)
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0}))
  echo "$out" | grep -q "No test matches" && return 0
  if [ $rc -ne 0 ] || [ -z "$p" ]; then bad="$bad $2"; [ "${f:-0}" = 0 ] && failed=$((failed + 1)); fi
}
run tests/FatturaElettronicaXML.Tests/FatturaElettronicaXML.Tests.csproj FatturaElettronicaXML.Tests
for f in tests/Welvovik.Tests/*Tests.vb; do
  c=$(basename "$f" .vb)
  bash scripts/setup.sh welvovik_test fresh >/dev/null || exit 1
  run tests/Welvovik.Tests/Welvovik.Tests.vbproj "$c" "FullyQualifiedName~Welvovik.Tests.$c."
done
echo
echo "${passed} passed, ${failed} failed"
[ -z "$bad" ] || { echo "failing: $bad"; exit 1; }
