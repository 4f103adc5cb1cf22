#!/usr/bin/env bash
# Builds both parts and the tests, then runs the tests under mono and a virtual display.
set -eu
cd "$(dirname "$0")"
dotnet build LCC300.Tests.vbproj -c Release -nologo -v q
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
cd bin/Release/net48
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" LCC300.Tests.dll -noshadow -xml ../../../results.xml "$@"
