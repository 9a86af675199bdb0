#!/usr/bin/env bash
# Installs and starts what the tests need, loads the SQL fixture, builds and runs the tests.
source "$(dirname "$0")/setup.sh"
mysql < tests/fixture.sql
# The tests start the version service stand-in themselves, on the port the program's endpoint names.
pkill -f VersionService.exe || true
runner="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
# The program's settings of the test run are kept apart from the user's.
home=$(mktemp -d)
set +e
HOME="$home" mono "$runner" tests/bin/Debug/net48/SQLDigger.Tests.dll | tee "$home/out.txt"
rc=${PIPESTATUS[0]}
set -e
summary=$(grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$home/out.txt" | tail -1)
read -r total errors failed skipped <<< "$(echo "$summary" | grep -oE '[0-9]+' | tr '\n' ' ')"
echo "${total:-0} ${errors:-0} ${failed:-0} ${skipped:-0}" | awk '{print "tests: " $1-$2-$3-$4 " passed, " $2+$3 " failed, " $4 " skipped"}'
exit $rc
