#!/usr/bin/env bash
# Builds the module, the stand-ins and the tests, then runs the tests under Xvfb on a fresh stand-in database.
set -euo pipefail
cd "$(dirname "$0")"
bash stubs/db.sh obberex_test --fresh
dotnet build tests/Tests.vbproj -nologo -v q
export OBBEREX_DB="Host=localhost;Database=obberex_test;Username=obberex;Password=obberex"
xvfb-run -a mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/net48/Tests.dll -parallel none
