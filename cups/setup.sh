#!/usr/bin/env bash
# Starts CUPS on this machine if it is not running and adds the default queue PDF, a cups-pdf
# printer that writes each job as a PDF under ~/PDF.
set -eu
if ! lpstat -r 2>/dev/null | grep -q "is running"; then
  (cupsd || /usr/sbin/cupsd) 2>/dev/null || true
  for i in $(seq 1 30); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 1; done
fi
if ! lpstat -p PDF >/dev/null 2>&1; then
  lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
fi
lpadmin -d PDF
