#!/usr/bin/env bash
# Builds everything, starts the server (in a new working folder) and the slider example the
# README's way, then runs every part's tests under Mono; exits non-zero when one fails.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/build.sh
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
run_tests() { mono "$runner" "$1" -noshadow -noappdomain; }

run_tests 004_PTZ/tests/bin/Debug/net48/PTZ.Tests.dll

export PTZ_SERVER_DIR=$PWD/run/test-server
bash scripts/server.sh stop
rm -rf "$PTZ_SERVER_DIR"
trap 'bash scripts/server.sh stop; bash scripts/slider.sh stop' EXIT
bash scripts/server.sh
run_tests 002_WELLEFEN/tests/bin/Debug/net48/WELLEFEN.Tests.dll

# The remote's windows need a display: Xvfb on :77 where there is none.
source scripts/display.sh
run_tests 003_VGPTZRemote/tests/bin/Debug/net48/VGPTZRemote.Tests.dll

bash scripts/slider.sh stop
bash scripts/slider.sh
run_tests 001_ASPSlider/tests/bin/Debug/net48/ASPSlider.Tests.dll
