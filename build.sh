#!/usr/bin/env bash
# Builds every part into out/AlreRo.bundle, then (unless --no-test) runs all tests under Mono.
# The central library and the add-ins call each other, so the build has three steps.
set -euo pipefail
cd "$(dirname "$0")"
b() { dotnet build "$@" -nologo -v q -clp:"ErrorsOnly;NoSummary"; }
# 1. The central library as a reference assembly: metadata only (its WMI stand-in first).
b stubs/System.Management/System.Management.csproj
b 001_AlreRo2020/src/AlreRo2020.vbproj -p:RefOnly=true
# 2. The add-ins and the hosts' stand-ins against it.
b 002_Inventor/src/Inventor_Central_2020.csproj
b 003_AutoCADCentral2020AutoCADCentral/src/AutoCADCentral2020AutoCADCentral.vbproj
b 004_RevitCentral2020/src/RevitCentral2020.vbproj
b stubs/Inventor/Inventor.csproj
b stubs/Revit/Revit.csproj
# 3. The central library in full, against the add-ins.
b 001_AlreRo2020/src/AlreRo2020.vbproj
[ "${1:-}" = "--no-test" ] && exit 0
b tests/AlreRo.Tests/AlreRo.Tests.vbproj
b tests/Inventor.Tests/Inventor.Tests.csproj
./run.sh test
