#!/usr/bin/env bash
# Starts NoudockReport: builds it if needed, makes run/ with the "C:" folder that stands for drive C
# (working folders and databases), starts CUPS, and runs Form1 under Mono with MONO_IOMAP=all, on
# the current display or under Xvfb when there is none.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
exe=src/bin/Debug/net48/NoudockReport.exe
if [ ! -f "$exe" ] || [ -n "$(find src stubs -newer "$exe" -type f -not -path '*/bin/*' -not -path '*/obj/*')" ]; then
  dotnet build src/NoudockReport.vbproj
fi
mkdir -p run/C:/meldaria/keyimage run/C:/NIA2 run/C:/NoudockImage run/C:/NoudockDB
for db in DOCMASTER DOCTRANS CapImageDoc KANJA; do
  [ -f "run/C:/NoudockDB/$db.mdb" ] || sqlite3 "run/C:/NoudockDB/$db.mdb" < "src/Database/$db.sql"
done
cd run
export MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then
  exec mono "../$exe"
fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "../$exe"
