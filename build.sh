#!/usr/bin/env bash
# Builds everything: the stand-ins in stubs/, the program, the Visual Basic part, the tests and the example.
set -euo pipefail
cd "$(dirname "$0")"
if [ -x stubs/build.sh ]; then stubs/build.sh; fi
dotnet build -nologo -v:q tests/PkgInstaller.Tests/PkgInstaller.Tests.csproj
dotnet build -nologo -v:q tests/App.Tests/App.Tests.vbproj
dotnet build -nologo -v:q examples/ScreenHost/ScreenHost.csproj
