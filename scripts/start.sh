#!/usr/bin/env bash
# Starts the program here: the SQL Server stand-in on 127.0.0.1:1433 (unless something already listens there),
# creating the configured database empty on a first run (the program builds its schema), the other hosts the program
# reaches, then Solledex under Mono (inside xvfb-run without a display).
set -euo pipefail
cd "$(dirname "$0")/.."
[ -f src/bin/Debug/Solledex.exe ] || dotnet build Solledex.slnx -nologo -v q
data=${SOLLEDEX_DATA:-$HOME/.solledex/data}
db=$(python3 -c 'import sys, xml.etree.ElementTree as ET; print(ET.parse(sys.argv[1]).getroot().findtext("Connection/DatabaseName"))' src/bin/Debug/Config.xml)
if ! (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; then
  mkdir -p "$data"
  # A database created here empty gets its schema from the program's start (DBHelp.ini, while this setting is not 1).
  [ -f "$data/$db.db" ] || python3 -c 'import sys, xml.etree.ElementTree as ET; t = ET.parse(sys.argv[1]); t.getroot().find("Application/IsDatabaseUpdated").text = "0"; t.write(sys.argv[1], encoding="utf-8", xml_declaration=True)' src/bin/Debug/Config.xml
  dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --port 1433 --data "$data" --create "$db" > "$data/sqlserver.log" 2>&1 &
  for _ in $(seq 1 100); do grep -q listening "$data/sqlserver.log" && break; sleep 0.2; done
fi
# --- Printing: CUPS with its PDF printer as the default (scripts/printer.sh).
bash scripts/printer.sh
# ---
# The desktop devices' stand-ins (README: Cards on the desktop readers): the card reader's and the ID-card reader's
# folders, and the serial card writer on /dev/ttyUSB-solledex (unless it runs already), its card in $SERIALCARD_FILE.
export CARDREADER_DIR=${CARDREADER_DIR:-$HOME/.solledex/cards} IDCARD_DIR=${IDCARD_DIR:-$HOME/.solledex/idcard}
export SERIALCARD_FILE=${SERIALCARD_FILE:-$HOME/.solledex/serialcard.txt}
mkdir -p "$HOME/.solledex" "$CARDREADER_DIR" "$IDCARD_DIR" stubs/SerialCardWriter/bin
[ -f stubs/SerialCardWriter/bin/modemlines.so ] || gcc -shared -fPIC -O2 -o stubs/SerialCardWriter/bin/modemlines.so stubs/SerialCardWriter/modemlines.c -ldl
if [ ! -e /dev/ttyUSB-solledex ]; then
  rm -f /dev/ttyUSB-solledex
  socat pty,link=/dev/ttyUSB-solledex,raw,echo=0 EXEC:"dotnet stubs/SerialCardWriter/bin/Debug/net10.0/SerialCardWriter.dll $SERIALCARD_FILE" 2> "$HOME/.solledex/serialcard.log" &
  for _ in $(seq 1 50); do [ -e /dev/ttyUSB-solledex ] && break; sleep 0.1; done
fi
# --- The parking module stand-in on 127.0.0.1:10001 (unless something listens there); the commands it receives are
# printed into ~/.solledex/parking.log.
if ! (exec 3<>/dev/tcp/127.0.0.1/10001) 2>/dev/null; then
  dotnet stubs/ParkingModule/bin/Debug/net10.0/ParkingModule.dll 10001 >> "$HOME/.solledex/parking.log" 2>&1 &
fi
# A Chinese locale the machine really has, and a CJK font (both made or installed only when missing; needs root).
locale -a | grep -qix 'zh_CN.utf8' || localedef -i zh_CN -f UTF-8 zh_CN.UTF-8
fc-list :lang=zh | grep -q . || apt-get install -y --no-install-recommends fonts-wqy-zenhei
# The fingerprint scanner's folder: its newest image is the finger on the scanner.
export SUPREMA_FINGER_DIR=${SUPREMA_FINGER_DIR:-$HOME/.solledex/finger}
mkdir -p "$SUPREMA_FINGER_DIR"
# ---
export LD_PRELOAD=$PWD/stubs/SerialCardWriter/bin/modemlines.so
# Mail and SMS: Debian's aiosmtpd on 127.0.0.1:2525 keeps each mail in the Maildir $data/mail; the SMS
# gateway stand-in on 127.0.0.1:7070 appends each message to $data/sms.log. Each starts unless its port answers.
[ -f stubs/SmsGateway/bin/Debug/net10.0/SmsGateway.dll ] || dotnet build Solledex.slnx -nologo -v q
mkdir -p "$data"
if ! (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null; then
  /usr/bin/aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$data/mail" > "$data/smtp.log" 2>&1 &
fi
if ! (exec 3<>/dev/tcp/127.0.0.1/7070) 2>/dev/null; then
  dotnet stubs/SmsGateway/bin/Debug/net10.0/SmsGateway.dll --port 7070 --log "$data/sms.log" > "$data/smsgateway.log" 2>&1 &
fi
# WeChat service: hosts entries and MariaDB with wpm, then the gateway stand-in on the configured
# WeChat/Port unless something listens there. Requests typed into $data/wechat.in go to the program; the
# gateway's output is in $data/wechat.log. Its app id and key: WECHAT_APPID, WECHAT_KEY.
. scripts/wechat.sh
wport=$(python3 -c 'import sys, xml.etree.ElementTree as ET; print(ET.parse(sys.argv[1]).getroot().findtext("WeChat/Port") or 9001)' src/bin/Debug/Config.xml)
if ! (exec 3<>/dev/tcp/127.0.0.1/"$wport") 2>/dev/null; then
  mkdir -p "$data" && touch "$data/wechat.in"
  tail -n 0 -f "$data/wechat.in" | dotnet stubs/WeChatGateway/bin/Debug/net10.0/WeChatGateway.dll --port "$wport" \
    --appid "${WECHAT_APPID:-test}" --key "${WECHAT_KEY:-YOUR_APP_KEY}" > "$data/wechat.log" 2>&1 &
fi
export LANG=zh_CN.UTF-8 MONO_IOMAP=all
# The program's folder is its working directory, as when started on Windows (frm_InputExcel's help folder);
# stubs/Explorer stands in for the Windows file browser.
export PATH=$PWD/stubs/Explorer:$PATH
cd src/bin/Debug
if [ -n "${DISPLAY:-}" ]; then exec mono Solledex.exe; else exec xvfb-run -a mono Solledex.exe; fi
