#!/bin/bash
# Builds every part and runs all tests under mono (and Xvfb, for the forms).
set -e
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build tests/RaltaDexDAL.Tests/RaltaDexDAL.Tests.csproj
dotnet build tests/RaltaDexPC.Tests/RaltaDexPC.Tests.vbproj
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
# A temporary home for the tests: the settings, the log and the file dialog's memory go there.
export HOME=$(mktemp -d)
trap 'rm -rf "$HOME"' EXIT
out="$HOME/out"
for t in tests/RaltaDexDAL.Tests/bin/Debug/net48/RaltaDexDAL.Tests.dll tests/RaltaDexPC.Tests/bin/Debug/net48/RaltaDexPC.Tests.dll; do
    xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$t" -noshadow -parallel none | tee "$out"
    total=$(grep -oP 'Total: \K[0-9]+' "$out" | tail -1); failed=$(grep -oP 'Failed: \K[0-9]+' "$out" | tail -1)
    [ -z "$total" ] && failed=1
    passed_all=$((${passed_all:-0} + ${total:-0} - ${failed:-0})); failed_all=$((${failed_all:-0} + ${failed:-0}))
done
echo "${passed_all} passed, ${failed_all} failed"
[ "$failed_all" -eq 0 ]
