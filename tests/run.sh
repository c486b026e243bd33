#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests with xunit's console runner under Mono
# on a virtual display (Xvfb). Ends with "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests -c Release -nologo -v q || exit 1
export MONO_IOMAP=all LANG=fr_FR.UTF-8
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
cd tests/bin/Release/net48
xvfb-run -a -s "-screen 0 1400x900x24" mono "$runner" PlancherBAEC2.Tests.dll -noshadow -parallel none "$@" | tee xunit.out
rc=${PIPESTATUS[0]}
total=$(grep -o 'Total: [0-9]*' xunit.out | tail -1 | grep -o '[0-9]*')
failed=$(( $(grep -o 'Failed: [0-9]*' xunit.out | tail -1 | grep -o '[0-9]*') + $(grep -o 'Errors: [0-9]*' xunit.out | tail -1 | grep -o '[0-9]*') ))
echo "$(( ${total:-0} - failed )) passed, $failed failed"
exit $rc
