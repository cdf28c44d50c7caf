#!/bin/sh
# Builds CapClick, its stand-ins and the tests, then runs the tests under Mono on a virtual X
# display (xvfb-run), as the program runs.
set -e
cd "$(dirname "$0")/.."
sh stubs/build.sh
dotnet build tests/CapClick.Tests -c Release -nologo -v q
export MONO_IOMAP=all ODBCSYSINI="$PWD/stubs/bin"
RUNNER=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
LOG=$(mktemp)
set +e
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$RUNNER" tests/CapClick.Tests/bin/Release/CapClick.Tests.dll -parallel none -noshadow "$@" > "$LOG" 2>&1
RC=$?
cat "$LOG"
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/tests: \1 \2 \3 \4/p' "$LOG" |
    awk '{ printf "tests: %d passed, %d failed, %d skipped\n", $2 - $3 - $4 - $5, $3 + $4, $5 }'
rm -f "$LOG"
exit $RC
