#!/bin/bash
# Builds the program and its tests, runs them under Xvfb and ends with "N passed, N failed".
set -o pipefail
cd "$(dirname "$0")"
dotnet build velsazo.Tests.vbproj -nologo -v q -clp:ErrorsOnly || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
MONO_IOMAP=all xvfb-run -a mono "$runner" bin/Debug/net48/velsazo.Tests.dll -parallel none | tee /tmp/velsazo-tests.log
rc=$?
total=$(grep -o 'Total: [0-9]*' /tmp/velsazo-tests.log | tail -1 | grep -o '[0-9]*')
failed=$(grep -o 'Failed: [0-9]*' /tmp/velsazo-tests.log | tail -1 | grep -o '[0-9]*')
echo "$((${total:-0} - ${failed:-0})) passed, ${failed:-0} failed"
exit $rc
