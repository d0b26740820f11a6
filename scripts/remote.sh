#!/usr/bin/env bash
# Starts the remote (003_VGPTZRemote) in its working folder, run/remote (or $PTZ_REMOTE_DIR), where
# it keeps its settings file VGPTZREMOTE.XML. With no display it runs under Xvfb on :77.
set -euo pipefail
cd "$(dirname "$0")/.."
exe=$PWD/003_VGPTZRemote/src/bin/Debug/net48/VGPTZRemote.exe
[ -f "$exe" ] || bash scripts/build.sh
source scripts/display.sh
work=${PTZ_REMOTE_DIR:-run/remote}
mkdir -p "$work"
cd "$work"
exec mono "$exe"
