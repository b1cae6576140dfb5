#!/bin/sh
# Builds what compiles: the parts, the stand-ins of stubs/ and the test project.
set -e
cd "$(dirname "$0")"
for p in 001_Update/src/Update.vbproj 002_PloterServ/src/PloterServ.vbproj 003_UserIface/src/UserIface.vbproj stubs/*/*.vbproj stubs/update/installer/installer.vbproj tests/Tests.vbproj; do
  dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done
