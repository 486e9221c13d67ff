#!/usr/bin/env bash
# Stand-in for the system's printer: a CUPS PDF printer (Debian's cups with printer-driver-cups-pdf)
# named PDF and made the default. Printed pages land as PDF files in ~/PDF. Mono reads the stock
# PPD's A4 (595 x 842 pt) as a custom size, so the queue gets a copy whose A4 is "595.5 842",
# which Mono reads as PaperKind.A4.
set -euo pipefail
if ! lpstat -r 2>/dev/null | grep -q "scheduler is running"; then
  setsid /usr/sbin/cupsd -f >/dev/null 2>&1 &
  for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q "scheduler is running" && break; sleep 0.2; done
fi
ppd=$(mktemp --suffix=.ppd)
sed 's|^\*PaperDimension A4/A4: "595 842"|*PaperDimension A4/A4: "595.5 842"|' \
  /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd > "$ppd"
lpadmin -p PDF -E -v cups-pdf:/ -P "$ppd"
lpadmin -d PDF
rm -f "$ppd"
