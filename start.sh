#!/usr/bin/env bash
# Starts SmartPOS with the stand-ins it needs at start: the SQL Server stand-in (127.0.0.1:1433,
# databases in ./data) and the licence service stand-in (127.0.0.1:12310, always refuses).
# The card service stand-in (127.0.0.1:12320, cards in data/cardservice/kartice.txt) is the
# program's PrepaidURL when that setting is empty (user/password smartpos/smartpos).
# The program is pointed at the database by its own means, the <exe>.tom file beside the exe.
# Without $DISPLAY it runs under Xvfb.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
for p in stubs/SqlServer stubs/LicService stubs/CardService src; do
  dotnet build "$p" -c Release -v q -nologo -clp:NoSummary >/dev/null || { echo "build of $p failed"; exit 1; }
done
sqlexe=$(ls stubs/SqlServer/bin/Release/*/SqlServer.exe stubs/SqlServer/bin/Release/SqlServer.exe 2>/dev/null | head -1)
licexe=$(ls stubs/LicService/bin/Release/*/LicService.exe stubs/LicService/bin/Release/LicService.exe 2>/dev/null | head -1)
cardexe=$(ls stubs/CardService/bin/Release/*/CardService.exe 2>/dev/null | head -1)
mkdir -p data
mono "$sqlexe" --port 1433 --data data --schema src/Database/SmartPOS.sql > data/sqlserver.log 2>&1 &
sql=$!
mono "$licexe" --port 12310 > data/licservice.log 2>&1 &
lic=$!
mono "$cardexe" --port 12320 --data data/cardservice --user smartpos --pass smartpos --program SmartPOS > data/cardservice.log 2>&1 &
card=$!
trap 'kill $sql $lic $card 2>/dev/null' EXIT
[ -f src/bin/Release/SmartPOS.tom ] || echo "127.0.0.1,1433@SmartPOS@sa@sa" > src/bin/Release/SmartPOS.tom
sleep 2
if [ -n "${DISPLAY:-}" ]; then
  mono src/bin/Release/SmartPOS.exe
else
  xvfb-run -a mono src/bin/Release/SmartPOS.exe
fi
