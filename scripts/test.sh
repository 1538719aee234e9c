#!/usr/bin/env bash
# Builds everything (AE.sln) and runs the tests under Mono on a virtual display, against the
# test database quateren_test on the MariaDB server of scripts/db.sh.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
dotnet build AE.sln -nologo -v:q -clp:ErrorsOnly
export AE_TOP="$top" AE_DB_CONF=/tmp/ae-test-IT2DBConf.xml MONO_IOMAP=all LANG=ja_JP.UTF-8
sed 's:<DATABASE>.*</DATABASE>:<DATABASE>quateren_test</DATABASE>:' runtime/conf/IT2DBConf.xml > "$AE_DB_CONF"
bash scripts/db.sh start >/dev/null
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472)/xunit.console.exe
# libgdiplus now and then frees a font twice on Mono's finalizer thread (double free in GdipDeleteFont); the runner then
# aborts or hangs in Mono's crash report without a summary. Such a run (no summary, or none within 10 minutes) is run
# again, at most three times; a run that ends with failed tests is not. The hung runner blocks SIGTERM, so the whole run
# (runner and virtual display) is killed.
for try in 1 2 3; do
  bash scripts/db.sh reset >/dev/null
  set +e
  timeout -s KILL 600 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/Tests.dll -noshadow -parallel none | tee /tmp/ae-test.log
  rc=${PIPESTATUS[0]}
  set -e
  grep -qE 'Total: [0-9]+' /tmp/ae-test.log && break
  echo "test run $try ended without a summary (native crash or hang): run again"
done
line=$(grep -E 'Total: [0-9]+' /tmp/ae-test.log | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
[ -n "$total" ] || { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
exit $rc
