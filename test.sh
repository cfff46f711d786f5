#!/usr/bin/env bash
# Builds the page and its tests, and runs the tests under Mono against the site that start.sh
# started.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj
PACKAGES=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
mono "$PACKAGES/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Tests.dll -parallel none
