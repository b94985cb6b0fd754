#!/usr/bin/env bash
# Builds the client, XorCodec and the stand-ins, brings up the printer, and runs every test under Xvfb.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build -nologo -v q "$here/AppTests.vbproj"
source "$here/../printer.sh"
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
cd "$here/bin/Debug"
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1400x900x24" mono "$runner" AppTests.dll -parallel none -noshadow
