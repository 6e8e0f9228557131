#!/usr/bin/env bash
# Installs what is missing, builds the program and its tests, and runs all tests.
set -e
cd "$(dirname "$0")"
bash setup.sh
dotnet build tests/part.Tests.vbproj
xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" tests/bin/Debug/net48/part.Tests.dll -nologo
