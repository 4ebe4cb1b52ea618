#!/usr/bin/env bash
# Builds the site and the tests, starts the site (./site.sh), runs the tests under Mono with xunit's
# console runner, stops the site, and ends with the line "N passed, N failed".
set -u
top=$(cd "$(dirname "$0")" && pwd)
cd "$top"
dotnet build src/App.vbproj -nologo -v q && dotnet build tests/Tests.vbproj -nologo -v q || exit 1
./site.sh start || exit 1
runner=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow -parallel none -nologo | tee run/tests.log
./site.sh stop
summary=$(grep -E "Total: [0-9]+" run/tests.log | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<< "$summary")
failed=$(( $(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<< "$summary") + $(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<< "$summary") ))
echo "$(( ${total:-0} - failed )) passed, $failed failed"
[ -n "$summary" ] && [ "$failed" -eq 0 ]
