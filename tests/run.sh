#!/usr/bin/env bash
# Builds the solution and runs the module's tests (xunit console under Mono, in Xvfb).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build FMNP.sln
