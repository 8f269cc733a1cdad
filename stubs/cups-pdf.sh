#!/usr/bin/env bash
# Printer stand-in: a printer is a device that is not here, so printing goes to a PDF queue of
# Debian's cups-pdf (PDFs land in ~/PDF or /var/spool/cups-pdf). Starts cupsd and adds the queue
# "PDF" as the default printer when missing.
set -u
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
if ! lpstat -p PDF >/dev/null 2>&1; then
  lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
fi
lpadmin -d PDF >/dev/null
