#!/bin/sh
# Builds what compiles: the parts, the stand-ins of stubs/ and the test project.
set -e
cd "$(dirname "$0")"
for p in Update/src/Update.vbproj PloterServ/src/PloterServ.vbproj UserIface/src/UserIface.vbproj stubs/*/*.vbproj stubs/update/installer/installer.vbproj tests/Tests.vbproj; do
  dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done
