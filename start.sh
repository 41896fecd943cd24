#!/usr/bin/env bash
# Builds and starts the Visual Basic program (under Xvfb where no display is set).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build src/App.vbproj -nologo -v q
if [ -n "${DISPLAY:-}" ]; then exec mono src/bin/Debug/net48/App.exe; else exec xvfb-run -a mono src/bin/Debug/net48/App.exe; fi
