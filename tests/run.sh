#!/usr/bin/env bash
# Builds the program, the module stand-in and the tests, then runs the tests under Xvfb with the
# modem-signal shim loaded (see stubs/). Ends with a line "N passed, N failed".
set -eo pipefail
cd "$(dirname "$0")/.."
dotnet build -nologo -v q tests/CysaTix.Tests.vbproj
bash stubs/welteza-line.sh
runner=$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
status=0
# -noreset: System.Drawing opens and closes a display connection of its own first; a server that
# resets once its last client has gone would drop the forms' connection, made just then.
timeout 1800 xvfb-run -a -s "-noreset -screen 0 1280x1024x24" env LD_PRELOAD="$PWD/stubs/modemshim.so" \
    mono "$runner" tests/bin/Debug/net48/CysaTix.Tests.dll | tee /tmp/cysatix-tests.log || status=$?
grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*' /tmp/cysatix-tests.log | tail -1 |
    awk -F'[:,] *' '{ print $2 - $4 - $6 " passed, " $4 + $6 " failed" }'
exit $status
