#!/usr/bin/env bash
# Builds the program and the tests, then runs the tests with xunit's console runner under Mono,
# on a virtual screen (the forms need one).
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -v q
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
export MONO_IOMAP=all
cd tests/bin/Debug/net48
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" Tests.dll -noshadow -noappdomain -parallel none "$@"
