#!/bin/bash
# Builds everything and runs the tests, with the services they need (tools/services.sh).
set -e
ROOT="$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)"
bash "$ROOT/tools/services.sh"
dotnet build -v q --nologo "$ROOT/IntraSell.sln"
DISPLAY=:99 dotnet test --no-build "$ROOT/tests/IntraSell.Tests"
