#!/usr/bin/env bash
# Starts the site (start.sh), then builds the tests and runs them under Mono against the running page.
set -euo pipefail
cd "$(dirname "$0")"
./start.sh
dotnet build tests -o tests/bin -nologo -v q
XUNIT="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
set +e
mono "$XUNIT" tests/bin/Tests.dll | tee site/logs/tests.log
status=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: [0-9]*, Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3/p' site/logs/tests.log |
    while read -r total failed skipped; do echo "$((total - failed - skipped)) passed, $failed failed, $skipped skipped"; done
exit "$status"
