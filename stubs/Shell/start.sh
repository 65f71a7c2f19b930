#!/usr/bin/env bash
# Starts the example host: builds it, sets up the stand-in printer and runs it under Mono
# (in Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")/../.."
dotnet build stubs/Shell/Shell.vbproj
bash stubs/printer.sh
export MONO_IOMAP=all LANG=en_US.UTF-8
if [ -n "${DISPLAY:-}" ]; then
    mono stubs/Shell/bin/Debug/net48/Shell.exe
else
    xvfb-run -a mono stubs/Shell/bin/Debug/net48/Shell.exe
fi
