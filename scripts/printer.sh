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
# cairo names every subset of a font alike and Ghostscript merges them, so glyphs that clash lose their text in the
# PDF (a receipt's 0 read as \x01): each TrueType font is named by its own key before Ghostscript takes it.
grep -q '^GSCall' /etc/cups/cups-pdf.conf || echo 'GSCall %s -q -dCompatibilityLevel=%s -dNOPAUSE -dBATCH -dSAFER -sDEVICE=pdfwrite -sOutputFile="%s" -dAutoRotatePages=/PageByPage -dAutoFilterColorImages=false -dColorImageFilter=/FlateEncode -dPDFSETTINGS=/prepress -c "/definefont { dup /FontType get 42 eq { dup /FontName 3 index put } if //definefont } bind def" -f %s' >> /etc/cups/cups-pdf.conf
