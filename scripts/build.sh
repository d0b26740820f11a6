#!/usr/bin/env bash
# Builds every part and its tests (net48, run under Mono); outputs go to each project's bin/.
set -euo pipefail
cd "$(dirname "$0")/.."
for project in \
    004_PTZ/src/PTZ.vbproj 004_PTZ/tests/PTZ.Tests.vbproj \
    002_WELLEFEN/src/WELLEFEN.vbproj 002_WELLEFEN/tests/WELLEFEN.Tests.vbproj \
    003_VGPTZRemote/src/VGPTZRemote.vbproj 003_VGPTZRemote/tests/VGPTZRemote.Tests.vbproj \
    001_ASPSlider/src/ASPSlider.csproj 001_ASPSlider/tests/ASPSlider.Tests.csproj; do
    dotnet build -nologo -v quiet "$project"
done
