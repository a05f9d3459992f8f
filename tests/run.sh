#!/bin/bash
# Builds the program, its stand-ins and the tests, then runs the tests with Mono under Xvfb.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/JT65toThw.Tests.vbproj
bash stubs/build.sh src/bin/Debug/net48 tests/bin/Debug/net48
MONO_IOMAP=all xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
    tests/bin/Debug/net48/JT65toThw.Tests.dll -parallel none -noshadow
