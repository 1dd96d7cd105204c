#!/usr/bin/env bash
# Builds every project of Helpdesk.slnx and runs each test project under mono.
# Each tests/<Part>/setup.sh, where present, starts what that part's tests need first.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Helpdesk.slnx -c Debug -nologo -v q || exit 1
if [ -z "${DISPLAY:-}" ]; then
  # -noreset: a server that resets when its last client leaves refuses a program that opens the display meanwhile
  Xvfb :97 -screen 0 1280x1024x24 -noreset >/dev/null 2>&1 &
  export DISPLAY=:97
  sleep 1
fi
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 2>/dev/null | head -1)
passed=0; failed=0; status=0
for dir in tests/*/; do
  name=$(basename "$dir")
  dll=$(ls "$dir"bin/*/"$name".dll 2>/dev/null | head -1)
  [ -n "$dll" ] || continue
  if [ -x "$dir/setup.sh" ]; then "$dir/setup.sh" || { echo "$name: setup failed"; status=1; continue; }; fi
  xml=$(mktemp); out=$(mktemp)
  mono "$runner/xunit.console.exe" "$dll" -nologo -noshadow -verbose -xml "$xml" > >(tee "$out") 2>&1 &
  pid=$!
  # Mono's runner may hang while it unloads the tests' application domain, after the tests have finished:
  # it gets 60 s after "Finished", then it is stopped and the results are read from its output
  waited=0; ran=0
  while kill -0 $pid 2>/dev/null; do
    ran=$((ran + 1)); [ $ran -gt 1800 ] && { echo "$name: stopped after 30 minutes"; kill -9 $pid; break; }
    if [ -s "$xml" ] || grep -q "Finished: *$name\$" "$out"; then waited=$((waited + 1)); [ $waited -gt 60 ] && { kill -9 $pid; break; }; fi
    sleep 1
  done
  wait $pid; rc=$?
  t=$(grep -o 'total="[0-9]*"' "$xml" | head -1 | tr -dc 0-9); f=$(grep -o 'failed="[0-9]*"' "$xml" | head -1 | tr -dc 0-9)
  e=$(grep -o 'errors="[0-9]*"' "$xml" | head -1 | tr -dc 0-9); f=$((${f:-0} + ${e:-0}))
  if [ -z "$t" ] && [ $waited -gt 60 ]; then
    echo "$name: the runner hung after the tests finished; results from its output"
    t=$(grep -o '\[FINISHED\]' "$out" | wc -l); f=$(grep -o '\[FAIL\]' "$out" | wc -l); rc=0
  fi
  if [ -z "$t" ]; then echo "$name: the runner gave no result"; status=1; f=1; t=1; fi
  [ "$rc" -ne 0 ] && status=1
  passed=$((passed + t - f)); failed=$((failed + f))
  rm -f "$xml" "$out"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && exit $status || exit 1
