#!/usr/bin/env bash
# Starts what the desktop tests need: MariaDB with the program's schema and first data (the same
# script the start command uses) and, where CUPS is installed, a PDF printer (cups-pdf) as default.
set -eu
cd "$(dirname "$0")"
bash ../../001_Helpdesk/src/Helpdesk/db/load.sh
if command -v cupsd >/dev/null 2>&1; then
  if ! lpstat -r 2>/dev/null | grep -q "is running"; then
    (setsid cupsd >/dev/null 2>&1 &)
    for _ in $(seq 1 30); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 1; done
  fi
  if ! lpstat -p HelpDeskPDF >/dev/null 2>&1; then
    lpadmin -p HelpDeskPDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null || echo "setup: no PDF printer (printer-driver-cups-pdf missing?)" >&2
  fi
  lpadmin -d HelpDeskPDF 2>/dev/null || true
fi
