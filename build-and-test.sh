#!/usr/bin/env bash
# Builds every project of SADA5.sln, then runs every test project of the solution under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build SADA5.sln -nologo -v q
xunit=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe 2>/dev/null || true)
tests=()
for p in $(dotnet sln SADA5.sln list | grep -iE 'Tests\.(cs|vb)proj$' | tr '\\' '/'); do
  tests+=("$(dirname "$p")/bin/Debug/$(basename "${p%.*}").dll")
done
if [ ${#tests[@]} -eq 0 ]; then echo "no test project in the solution yet"; exit 0; fi
export MONO_IOMAP=all
# A test stopped by a modal message box would wait forever: the run is bounded.
status=0
timeout 1500 xvfb-run -a -s "-screen 0 1400x1000x24" mono "$xunit" "${tests[@]}" -noshadow -nocolor | tee /tmp/sada5-tests.log || status=$?
sed -nE 's/.*Total: +([0-9]+), Errors: +([0-9]+), Failed: +([0-9]+), Skipped: +([0-9]+).*/\1 \2 \3 \4/p' /tmp/sada5-tests.log |
  awk '{t+=$1; e+=$2; f+=$3; s+=$4} END {printf "%d passed, %d failed, %d skipped\n", t-e-f-s, f+e, s}'
exit $status
