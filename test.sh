#!/usr/bin/env bash
# Builds both programs, the GPIB stand-in and their tests, then runs every test under Xvfb and Mono.
set -eu
cd "$(dirname "$0")"
dotnet build -c Release 001_ExploreGPIB/tests/ExploreGPIB.Tests.vbproj
dotnet build -c Release 002_vcdemo/tests/vcdemo.Tests.csproj
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xvfb-run -a mono "$runner" 001_ExploreGPIB/tests/bin/Release/net48/ExploreGPIB.Tests.dll \
  002_vcdemo/tests/bin/Release/net48/vcdemo.Tests.dll -noshadow -parallel none
