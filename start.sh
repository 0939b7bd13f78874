#!/bin/bash
set -e
cd "$(dirname "$0")"
APP="/usr/share/Starke Berichte"
mkdir -p "$APP/DB" "$APP/config" "$APP/Reports" "$APP/TB"
[ -f "$APP/DB/DATABASE.MDB" ] || sqlite3 "$APP/DB/DATABASE.MDB" < src/DB/schema.sql
dotnet build src/EndUserDesigner.vbproj
export MONO_IOMAP=all LANG=de_DE.UTF-8
if [ -n "$DISPLAY" ]; then
  mono src/bin/Debug/net48/EndUserDesigner.exe
else
  xvfb-run -a -s "-screen 0 1280x1024x24" mono src/bin/Debug/net48/EndUserDesigner.exe
fi
