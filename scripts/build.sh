#!/usr/bin/env bash
# Builds the stand-ins in stubs/, the program and the tests.
set -euo pipefail
cd "$(dirname "$0")/.."
# The native stand-in for the Windows DLLs that the program's Declare lines name (see src/App.config).
mkdir -p stubs/native/bin
gcc -Wall -O2 -shared -fPIC -o stubs/native/bin/libwinstandin.so stubs/native/winstandin.c -ldl
for p in stubs/*/*.vbproj; do
  dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done
dotnet build src/Automation.vbproj -nologo -v q -clp:ErrorsOnly
dotnet build tests/Automation.Tests/Automation.Tests.vbproj -nologo -v q -clp:ErrorsOnly
