#!/bin/bash
# Builds DWC and its tests, then runs them under Mono and a virtual X display. The xunit console
# runner sits beside DWC.exe so that Application.StartupPath is DWC's folder (language, help).
set -e
cd "$(dirname "$0")/.."
dotnet build tests/DWC.Tests -v q -nologo
bin=tests/DWC.Tests/bin/Debug/net48
xvfb-run -a env MONO_IOMAP=all mono $bin/xunit.console.exe $bin/DWC.Tests.dll -noshadow -parallel none "$@"
