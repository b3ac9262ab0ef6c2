#!/bin/bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono on a virtual X display
# with the stand-ins loaded as stubs/start.sh loads them.
set -e
cd "$(dirname "$0")/.."
bash stubs/build.sh
dotnet build tests/Mouset.Tests.vbproj -nologo -v q
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export LD_PRELOAD="$PWD/stubs/user32/libuser32.so" LD_LIBRARY_PATH="$PWD/stubs/user32" MONO_IOMAP=all
xvfb-run -a mono "$runner" tests/bin/Debug/Mouset.Tests.dll -noshadow "$@"
