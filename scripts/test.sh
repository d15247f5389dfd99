#!/usr/bin/env bash
# Builds everything, starts the SQL Server stand-in on a free loopback port, runs all tests under Mono
# (inside xvfb-run, since the tests create forms) and stops the stand-in afterwards.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build Solledex.slnx -nologo -v q
# --- Printing: CUPS with its PDF printer as the default (scripts/printer.sh).
bash scripts/printer.sh
# ---
work=$(mktemp -d)
port=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll --port "$port" --data "$work/data" > "$work/sqlserver.log" 2>&1 &
server=$!
trap 'kill $server 2>/dev/null || true' EXIT
for _ in $(seq 1 100); do grep -q listening "$work/sqlserver.log" && break; sleep 0.2; done
grep -q listening "$work/sqlserver.log" || { cat "$work/sqlserver.log"; exit 1; }
# The serial card writer stand-in: a pseudo-terminal linked under /dev/ttyUSB… (Mono lists it as a serial port) whose
# frames stubs/SerialCardWriter answers, the card on it in $SERIALCARD_FILE; the preloaded modemlines.so lets Mono open it.
gcc -shared -fPIC -O2 -o stubs/SerialCardWriter/bin/modemlines.so stubs/SerialCardWriter/modemlines.c -ldl
export SERIALCARD_PORT=/dev/ttyUSB-test-$$ SERIALCARD_FILE=$work/serialcard.txt
socat pty,link="$SERIALCARD_PORT",raw,echo=0 EXEC:"dotnet stubs/SerialCardWriter/bin/Debug/net10.0/SerialCardWriter.dll $SERIALCARD_FILE" 2> "$work/serialcard.log" &
writer=$!
trap 'kill $server $writer 2>/dev/null || true' EXIT
for _ in $(seq 1 50); do [ -e "$SERIALCARD_PORT" ] && break; sleep 0.1; done
# Mail and SMS: Debian's aiosmtpd as the SMTP server, each mail kept in the Maildir $SMTP_MAILDIR, and the
# SMS gateway stand-in, which appends each message to $SMSGATEWAY_LOG; both started unless the caller gives their ports.
if [ -z "${SMTP_PORT:-}" ]; then
  SMTP_PORT=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
  SMTP_MAILDIR=$work/mail
  /usr/bin/aiosmtpd -n -l "127.0.0.1:$SMTP_PORT" -c aiosmtpd.handlers.Mailbox "$SMTP_MAILDIR" > "$work/smtp.log" 2>&1 &
  hosts="${hosts:-} $!"
fi
if [ -z "${SMSGATEWAY_PORT:-}" ]; then
  SMSGATEWAY_PORT=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
  SMSGATEWAY_LOG=$work/sms.log
  dotnet stubs/SmsGateway/bin/Debug/net10.0/SmsGateway.dll --port "$SMSGATEWAY_PORT" --log "$SMSGATEWAY_LOG" > "$work/smsgateway.log" 2>&1 &
  hosts="${hosts:-} $!"
fi
for p in "$SMTP_PORT" "$SMSGATEWAY_PORT"; do
  for _ in $(seq 1 100); do (exec 3<>"/dev/tcp/127.0.0.1/$p") 2>/dev/null && break; sleep 0.2; done
done
export SMTP_PORT SMTP_MAILDIR SMSGATEWAY_PORT SMSGATEWAY_LOG
# WeChat service: hosts entries, MariaDB with wpm (stopped again when started here).
. scripts/wechat.sh
trap 'kill $server ${writer:-} ${hosts:-} 2>/dev/null || true; [ -z "$wpm_started" ] || service mariadb stop > /dev/null' EXIT
runner=$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48" -name xunit.console.exe)
status=0
# Mono's file dialog starts in the folder it last used (kept in ~/.mono/mwf_config), or in Desktop once that folder is
# gone, and refuses to save from a folder that does not exist: XDG_DESKTOP_DIR gives it a Desktop that does.
SQLSERVER_PORT=$port LANG=zh_CN.UTF-8 MONO_IOMAP=all XDG_DESKTOP_DIR=$work LD_PRELOAD=$PWD/stubs/SerialCardWriter/bin/modemlines.so xvfb-run -a mono "$runner" tests/bin/Debug/Solledex.Tests.dll \
  -noshadow -parallel none -xml "$work/results.xml" "$@" || status=$?
python3 - "$work/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find('assembly')
print(f"{a.get('passed')} passed, {int(a.get('failed')) + int(a.get('errors'))} failed, {a.get('skipped')} skipped")
PY
exit $status
