#!/usr/bin/env bash
# Starts what the desktop tests need: MariaDB with the program's schema and first data (the same
# script the start command uses) and, where CUPS is installed, a PDF printer (cups-pdf) as default.
set -eu
cd "$(dirname "$0")"
bash ../../001_Helpdesk/src/Helpdesk/db/load.sh
if command -v cupsd >/dev/null 2>&1; then
  if ! lpstat -r >/dev/null 2>&1; then
    cupsd
    for _ in $(seq 1 30); do lpstat -r >/dev/null 2>&1 && break; sleep 1; done
  fi
  lpstat -p HelpDeskPDF >/dev/null 2>&1 || lpadmin -p HelpDeskPDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
  lpadmin -d HelpDeskPDF
fi
