#!/usr/bin/env bash
# Builds the site (into site/bin), the stand-ins, and runs the tests (which start and stop the site).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build 035_part/src/App.vbproj -nologo -v q
dotnet build stubs/TerminalVellaro/TerminalVellaro.vbproj -nologo -v q
dotnet build stubs/SqlServer/SqlServer.csproj -nologo -v q
dotnet test tests/Centro.Tests/Centro.Tests.vbproj -nologo "$@"
