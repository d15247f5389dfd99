#!/usr/bin/env bash
# Printing for the program (reports, fee receipts): starts Debian's CUPS scheduler unless it runs, adds the
# cups-pdf printer "PDF" unless it exists and makes it the default destination, so that Mono's printing prints
# to PDF files (cups-pdf writes them to ~/PDF of the user who prints). Changes need root; when all is in place
# already it changes nothing.
set -euo pipefail
running() { LC_ALL=C lpstat -r 2>/dev/null | grep -q 'is running'; }
if ! running; then
  /usr/sbin/cupsd
  for _ in $(seq 1 50); do running && break; sleep 0.2; done
fi
lpstat -v PDF > /dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E 2> /dev/null
LC_ALL=C lpstat -d | grep -q ': PDF$' || lpadmin -d PDF
