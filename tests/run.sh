#!/usr/bin/env bash
# Builds the program and the tests, then runs the tests with xunit's console runner under Mono,
# on a virtual screen (the forms need one). The runner is copied beside the tests so that the
# program's folder (My.Application.Info.DirectoryPath, Application.StartupPath) is the tests' folder.
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -v q
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.* tests/bin/Debug/net48/
export MONO_IOMAP=all
cd tests/bin/Debug/net48
xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe Tests.dll -noshadow -noappdomain -parallel none "$@"
