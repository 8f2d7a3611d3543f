#!/usr/bin/env bash
# Builds everything, the generator stand-ins included, then runs all tests under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build SG01.sln
bash stubs/build.sh
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: *//')
cd tests/bin/Debug/net48
LD_LIBRARY_PATH="$(cd ../../../../stubs/bin && pwd)" xvfb-run -a mono \
    "$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" Tests.dll
