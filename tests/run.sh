#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb
# (Japanese OS language, a registry of their own in a fresh HOME).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/AWSDSP.Tests.vbproj -nologo -v q
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
cd tests/bin/Debug/net48
HOME="$(mktemp -d)" LANG=ja_JP.UTF-8 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" AWSDSP.Tests.dll -noshadow -parallel none "$@"
