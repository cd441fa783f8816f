#!/bin/bash
# Builds DWC and its tests, then runs them under Mono and a virtual X display. The tests run in
# their own executable beside DWC.exe (see tests/DWC.Tests/Runner.vb).
set -e
cd "$(dirname "$0")/.."
dotnet build tests/DWC.Tests -v q -nologo
xvfb-run -a env MONO_IOMAP=all mono tests/DWC.Tests/bin/Debug/net48/DWC.Tests.exe "$@"
