#!/usr/bin/env bash
# Starts SmartPOS with the stand-ins it needs at start: the SQL Server stand-in (127.0.0.1:1433,
# databases in ./data) and the licence service stand-in (127.0.0.1:12310, always refuses).
# The card service stand-in (127.0.0.1:12320, cards in data/cardservice/kartice.txt) is the
# program's PrepaidURL when that setting is empty (user/password smartpos/smartpos).
# The program is pointed at the database by its own means, the <exe>.tom file beside the exe.
# Without $DISPLAY it runs under Xvfb.
# The mail server stand-in (stubs/SmtpServer) listens on 127.0.0.1:12325; its certificate is trusted
# for this user (cert-sync --user) and the program's settings SmtpServer/SmtpServerPort point at it.
# Head office and accounting services (stubs/ThorFIN 127.0.0.1:10000, stubs/StatistikaService :12316,
# stubs/SmartServisWeb :12309 on the central database JCCentrala of the SQL stand-in, stubs/UpdateServer
# :12330 serving data/updates); the program's settings ThorFIN_Server, StatistikaServer, SmartServisWeb
# and UpdateServer point at them.
# IN2 and MOL (stubs/IN2Service 127.0.0.1:4321, master data in data/in2/IN2.xml; stubs/MolService :12340,
# the card on its reader in data/mol/kartica.txt): the settings IN2 and MolService point at them. The lunch
# service (stubs/LunchService :12341, app option 239 http://127.0.0.1:12341/...) and the ad service
# (stubs/AdService :12342, the ad in data/ads; settings ADCent_URL_AD/_Image .../requestAd, .../download).
# Gantner (stubs/Gantner :12343, the wristband on its reader: Gantner_reader.txt in the spool folder): settings SNACFacadeServiceClient, IOWriterServiceClient.
# `bash start.sh --update` also puts the updater stand-in SmartUpdate.exe beside the program and
# starts from that folder: frmSplashScreen then starts the updater and ends (job S3).
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
for p in stubs/SqlServer stubs/LicService stubs/SmtpServer stubs/SmartUpdate stubs/CardService stubs/ThorFIN stubs/StatistikaService stubs/SmartServisWeb stubs/UpdateServer stubs/IN2Service stubs/MolService stubs/LunchService stubs/AdService stubs/Gantner src; do
  dotnet build "$p" -c Release -v q -nologo -clp:NoSummary >/dev/null || { echo "build of $p failed"; exit 1; }
done
sqlexe=$(ls stubs/SqlServer/bin/Release/*/SqlServer.exe stubs/SqlServer/bin/Release/SqlServer.exe 2>/dev/null | head -1)
licexe=$(ls stubs/LicService/bin/Release/*/LicService.exe stubs/LicService/bin/Release/LicService.exe 2>/dev/null | head -1)
smtpexe=$(ls stubs/SmtpServer/bin/Release/*/SmtpServer.exe 2>/dev/null | head -1)
cardexe=$(ls stubs/CardService/bin/Release/*/CardService.exe 2>/dev/null | head -1)
mkdir -p data
mono "$sqlexe" --port 1433 --data data --schema src/Database/SmartPOS.sql > data/sqlserver.log 2>&1 &
sql=$!
mono "$licexe" --port 12310 > data/licservice.log 2>&1 &
lic=$!
mono "$smtpexe" --port 12325 --cert data/smtp > data/smtpserver.log 2>&1 &
smtp=$!
mono "$cardexe" --port 12320 --data data/cardservice --user smartpos --pass smartpos --program SmartPOS > data/cardservice.log 2>&1 &
card=$!
mkdir -p data/updates data/in2 data/mol data/ads
for s in "ThorFIN --port 10000" "StatistikaService --port 12316" "SmartServisWeb --port 12309 --sql 127.0.0.1,1433" "UpdateServer --port 12330 --dir data/updates" \
         "IN2Service --port 4321 --dir data/in2" "MolService --port 12340 --dir data/mol" "LunchService --port 12341" "AdService --port 12342 --dir data/ads" "Gantner 127.0.0.1 --port 12343"; do
  mono $(ls stubs/${s%% *}/bin/Release/*/${s%% *}.exe | head -1) ${s#* } > data/${s%% *}.log 2>&1 &
  central="${central:-} $!"
done
trap 'kill $sql $lic $smtp $card $central 2>/dev/null' EXIT
[ -f src/bin/Release/SmartPOS.tom ] || echo "127.0.0.1,1433@SmartPOS@sa@sa" > src/bin/Release/SmartPOS.tom
sleep 2
for i in $(seq 50); do [ -f data/smtp/SmtpServer.pem ] && break; sleep 0.2; done
cert-sync --quiet --user data/smtp/SmtpServer.pem >/dev/null
# setting NAME VALUE: the program's setting Param\NAME (SaveSetting) as Mono keeps it, in the user's registry
setting() {
  local f="$HOME/.mono/registry/CurrentUser/software/vb and vba program settings/smartpos/param/values.xml"
  mkdir -p "$(dirname "$f")"; [ -f "$f" ] || printf '<values>\n</values>\n' > "$f"
  sed -i -e "/<value name=\"$1\"\$/{N;d}" -e "s|^</values>|<value name=\"$1\"\ntype=\"string\">$2</value>\n</values>|" "$f"
}
setting SmtpServer 127.0.0.1; setting SmtpServerPort 12325
setting ThorFIN_Server 127.0.0.1; setting ThorFIN_ServerPort 10000; setting StatistikaServer 127.0.0.1:12316
setting SmartServisWeb 127.0.0.1:12309; setting UpdateServer 127.0.0.1:12330
setting SNACFacadeServiceClient http://127.0.0.1:12343/SNACFacadeService; setting IOWriterServiceClient http://127.0.0.1:12343/IOWriterService
setting IN2 http://127.0.0.1:4321/POSNETWS; setting MolService http://127.0.0.1:12340/MolService/Service.asmx
exe=$(pwd)/src/bin/Release/SmartPOS.exe
if [ "${1:-}" = "--update" ]; then
  cp stubs/SmartUpdate/bin/Release/*/SmartUpdate.exe src/bin/Release/
  cd src/bin/Release
else
  rm -f src/bin/Release/SmartUpdate.exe
fi
if [ -n "${DISPLAY:-}" ]; then
  mono "$exe"
else
  xvfb-run -a mono "$exe"
fi
