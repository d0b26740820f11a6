#!/usr/bin/env bash
# Builds everything, then runs every part's tests under Mono; exits non-zero when one fails.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/build.sh
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
mono "$runner" 004_PTZ/tests/bin/Debug/net48/PTZ.Tests.dll -noshadow
