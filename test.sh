#!/usr/bin/env bash
# Builds everything and runs the tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
bash scripts/services.sh
db=${ELDALOR_TEST_DB:-eldalor_test}
bash scripts/db.sh "$db" --fresh
dotnet build tests/ELDALOR.Tests.vbproj -nologo -v q
# The tests read src/App.config; they use their own database.
sed -i "s/Database=eldalor;/Database=$db;/g" tests/bin/Debug/net48/ELDALOR.Tests.dll.config
# ... and their own folder for new sheets' images.
sed -i "s#/var/tmp/Galrovio/Eldalor2/#${TMPDIR:-/tmp}/Galrovio/Eldalor2/#" tests/bin/Debug/net48/ELDALOR.Tests.dll.config
export MONO_IOMAP=all
out=$(mktemp)
set +e
xvfb-run -a -s "-screen 0 1600x1000x24" mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  tests/bin/Debug/net48/ELDALOR.Tests.dll -parallel none -noshadow 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
set -e
line=$(grep -o "Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*" "$out" | tail -1)
total=$(echo "$line" | sed -E 's/Total: ([0-9]+).*/\1/'); errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
failed=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
if [ -z "$line" ]; then echo "no test summary"; exit 1; fi
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
[ "$rc" -eq 0 ] && [ "$total" -gt 0 ]
