#!/usr/bin/env bash
# Builds the solution and runs the module's tests (xunit's console runner under Mono, in Xvfb).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build FMNP.sln
export MONO_IOMAP=all LANG=en_US.UTF-8
RUNNER="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$RUNNER" tests/ModuleTests/bin/Debug/net48/ModuleTests.dll -noappdomain "$@"
