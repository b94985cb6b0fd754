#!/usr/bin/env bash
# Starts the client with the stand-ins it needs: the cups-pdf printer and the stand-in of the
# centre's server (stubs/CentreService) on 127.0.0.1:8642, whose data stays in $CENTRE_DATA.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build -nologo -v q "$here/src/App.vbproj"
dotnet build -nologo -v q "$here/stubs/CentreService/CentreService.vbproj"
source "$here/printer.sh"
data=${CENTRE_DATA:-$HOME/centre-data}
mkdir -p "$data"
mono "$here/stubs/CentreService/site/bin/CentreService.exe" http://127.0.0.1:8642/ "$data" &
centre=$!
trap 'kill $centre' EXIT
cd "$here/src/bin/Debug"
MONO_IOMAP=all mono App.exe
