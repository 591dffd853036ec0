#!/usr/bin/env bash
# Builds everything and runs the tests under Xvfb and Mono; ends with "N passed, N failed".
# Needs MariaDB running with the sa login (see README). Starts the SQL Server stand-in if
# nothing listens on 127.0.0.1:1433, and stops it again at the end.
set -u
cd "$(dirname "$0")"
dotnet build siwake.sln -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
export MONO_IOMAP=all LANG=ja_JP.UTF-8

standin=""
if ! (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; then
  dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll > /tmp/sqlserver-standin.log 2>&1 &
  standin=$!
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null && break; sleep 0.2; done
fi

runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passed=0; failed=0
for t in tests/App.Tests/bin/Debug/net48/App.Tests.dll tests/Quiz.Tests/bin/Debug/net48/Quiz.Tests.dll; do
  log=$(mktemp)
  (cd "$(dirname "$t")" && xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$(basename "$t")") 2>&1 | grep -v "Gtk-WARNING\|fallback 'C' locale" | tee "$log"
  line=$(grep -E "Total: [0-9]+" "$log" | tail -1)
  if [ -z "$line" ]; then failed=$((failed + 1)); continue; fi
  total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line")
  errs=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
  fail=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")
  skip=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
  passed=$((passed + total - fail - skip)); failed=$((failed + fail + errs))
done

[ -n "$standin" ] && kill "$standin"
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
