#!/bin/bash
# Builds everything, then runs all tests under mono and Xvfb with the stand-ins' settings.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build SocialMultiplier.sln -nologo -v q
. stubs/env.sh
export XDG_DATA_HOME=$(mktemp -d)   # the tests' own data folder, apart from any other run
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
log=$(mktemp)
set +e
xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" \
    tests/SocialMultiplier.Tests/bin/Debug/net48/SocialMultiplier.Tests.dll -noshadow -parallel none | tee "$log"
rc=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" |
    while read -r total errors failed skipped; do
        echo "tests: $((total - errors - failed - skipped)) passed, $((errors + failed)) failed, $skipped skipped"
    done
exit $rc
