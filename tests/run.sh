#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono in a virtual X display.
set -e
cd "$(dirname "$0")"
dotnet build MiniSlotsModInstaller.Tests.vbproj
MONO_IOMAP=all xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.22.0/tools/nunit3-console.exe" --inprocess bin/Debug/net48/MiniSlotsModInstaller.Tests.dll
