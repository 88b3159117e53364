#!/usr/bin/env bash
# Builds Infobank and starts it: lays the install date (markt.txt) on the first start, sets up the
# printer where none is, and runs the program under Xvfb where there is no display.
set -e
cd "$(dirname "$0")"
dotnet build src -c Release -v q -nologo -clp:ErrorsOnly
folder=src/bin/Release/net48/infobank
[ -f "$folder/markt.txt" ] || date '+%Y-%m-%d %H:%M:%S' > "$folder/markt.txt"
lpstat -d 2>/dev/null | grep -q "system default destination:" || bash stubs/printer.sh
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono src/bin/Release/net48/Infobank.exe; fi
exec mono src/bin/Release/net48/Infobank.exe
