#!/bin/bash
# Starts the program with its services, on $DISPLAY (default :99, the Xvfb display of
# tools/services.sh). Its working folder, where orders, exports and WebOrder.log go, is run/app.
set -e
ROOT="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)"
bash "$ROOT/tools/services.sh"
dotnet build -v q --nologo "$ROOT/002_IntraSellNetWebData/src/App.vbproj"
mkdir -p "$ROOT/run/app" && cd "$ROOT/run/app"
DISPLAY="${DISPLAY:-:99}" exec mono "$ROOT/002_IntraSellNetWebData/src/bin/Debug/net48/App.exe"
