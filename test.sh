#!/usr/bin/env bash
# Builds all three parts and the stand-in, then runs each part's tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Toolbox.slnx
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
out=$(mktemp)
MONO_IOMAP=all xvfb-run -a mono "$runner" \
    001_AnzeigestatusNormteile/tests/bin/Debug/net48/AnzeigestatusNormteile.Tests.dll \
    002_BlechStepSave/tests/bin/Debug/net48/BlechStepSave.Tests.dll \
    003_NestSw/tests/bin/Debug/net48/NestSw.Tests.dll -noshadow | tee "$out"
awk '/GRAND TOTAL:/ { print "tests: " $3 - $4 - $5 - $6 " passed, " $4 + $5 " failed, " $6 " skipped" }' "$out"
rm -f "$out"
