#!/bin/bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono on a virtual X display.
set -e
cd "$(dirname "$0")/.."
bash stubs/build.sh
dotnet build tests/Mouset.Tests.vbproj -nologo -v q
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xvfb-run -a bash stubs/start.sh --run mono "$runner" tests/bin/Debug/Mouset.Tests.dll -noshadow "$@"
