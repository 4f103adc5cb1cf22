#!/usr/bin/env bash
# Builds both parts, the stand-in and the tests, then runs the tests under mono and a virtual
# display, from the tests' output folder: the program's folder (language files) and working
# folder (COM1) there.
set -eu
cd "$(dirname "$0")"
dotnet build LCC300.Tests.vbproj -c Release -nologo -v q
out=bin/Release/net48
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* "$out"/
cp ../LCC300/src/bin/Release/net48/PF200-300.*.resources "$out"/
cd "$out"
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe LCC300.Tests.dll -noshadow -xml ../../../results.xml "$@"
