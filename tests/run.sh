#!/bin/bash
# Builds everything, then runs all tests under mono and Xvfb with the stand-ins' settings.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build SocialMultiplier.sln -nologo -v q
. stubs/env.sh
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" \
    tests/SocialMultiplier.Tests/bin/Debug/net48/SocialMultiplier.Tests.dll -noshadow -parallel none
