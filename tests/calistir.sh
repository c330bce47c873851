#!/usr/bin/env bash
# Builds everything and runs all tests under Mono, on a virtual display with a window manager.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/quasaFen.Tests.vbproj -nologo -v q
paketler=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
xvfb-run -a -s "-screen 0 1280x800x24" bash -c "openbox >/dev/null 2>&1 & sleep 1; mono '$paketler/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe' tests/bin/Debug/net48/quasaFen.Tests.dll -parallel none -noshadow"
