#!/bin/bash
# Builds the program, its stand-ins and the tests, then runs the tests under Xvfb with openbox,
# with a HOME of their own (Mono keeps the registry there).
set -e
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj -v:q -nologo
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
export HOME="$(mktemp -d)" MONO_IOMAP=all
xvfb-run -a bash -c "openbox >/dev/null 2>&1 & sleep 1; mono '$runner' tests/bin/Debug/net48/Tests.dll -noshadow $*" | tee "$HOME/run.log"
status=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$HOME/run.log" |
    while read total errors failed skipped; do echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"; done
exit $status
