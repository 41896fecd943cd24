#!/usr/bin/env bash
# Builds everything and runs every test: the mod's tests on .NET, then the Visual Basic program's
# test under Mono (under Xvfb where no display is set).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
display() { if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a "$@"; fi; }
dotnet test tests/Micro.Tests/Micro.Tests.csproj -nologo
dotnet build example/Example.csproj -nologo -v q
dotnet build tests/App.Tests/App.Tests.vbproj -nologo -v q
display mono tests/App.Tests/bin/Debug/net48/App.Tests.exe
