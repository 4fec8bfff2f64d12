#!/usr/bin/env bash
# Builds Security.sln, makes sure MariaDB runs on 127.0.0.1:3306, runs every tests/*.Tests assembly
# with xunit.runner.console under Mono and ends with "N passed, N failed".
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
source ./scripts/env.sh

bash stubs/umxnative/build.sh || { echo "0 passed, 1 failed"; exit 1; }
dotnet build Security.sln -nologo -v:q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
ensure_mariadb || { echo "0 passed, 1 failed"; exit 1; }
start_standins

runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
passed=0; failed=0; rc=0
# The program's form tests share WinForms and the program's modules within a process, so each of
# their test classes runs in a process of its own; the other assemblies run whole.
runs() {
  for proj in tests/*.Tests; do
    name=$(basename "$proj")
    if [ "$name" = galnoTo.Tests ]; then
      for c in $(grep -ho '^Public Class [A-Za-z0-9_]*Tests\b' "$proj"/*.vb | awk '{print $3}' | sort -u); do
        echo "$name galnoTo.Tests.$c"
      done
    else
      echo "$name"
    fi
  done
}
while read name class; do
  dll="tests/$name/bin/Debug/net48/$name.dll"
  [ -f "$dll" ] || continue
  out=$(mktemp)
  # A run that ends with no summary is a crash of the Mono runtime itself (seen rarely with the
  # native stand-in's callback thread): that assembly runs once more. Failed tests are not rerun.
  # Mono's unload of the tests' domain can also hang after the last test (its timer thread, aborted
  # while sorting its timers, loops for ever): a run still there a minute after "Finished:" is ended
  # and counts as such a crash, as does a run not done in 5 minutes (each takes under one; a device
  # dialog's close was seen, rarely, to hang on a loaded machine).
  for try in 1 2 3; do
    : >"$out"
    (n=0; while sleep 5; do grep -q '^  Finished:' "$out" && n=$((n+5)); [ $n -ge 60 ] && exec pkill -f "^mono .*$out.xml"; done) &
    watch=$!
    run_gui timeout 300 mono "$runner" "$dll" -noshadow -parallel none ${class:+-class "$class"} -xml "$out.xml" </dev/null 2>&1 | tee "$out"
    code=${PIPESTATUS[0]}
    kill $watch 2>/dev/null
    t=$(grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$out" | tail -1)
    [ -n "$t" ] && break
    echo "test.sh: $name ended without a summary (runtime crash or hang, exit $code); running it again"
  done
  [ "$code" -eq 0 ] || rc=1
  if [ -z "$t" ]; then failed=$((failed+1)); rc=1; continue; fi
  n=$(echo "$t" | sed -E 's/Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+)/\1 \2 \3 \4/')
  set -- $n
  passed=$((passed + $1 - $3 - $4)); failed=$((failed + $2 + $3))
done < <(runs)
stop_standins
echo "$passed passed, $failed failed"
[ $rc -eq 0 ] && [ $failed -eq 0 ]
