#!/usr/bin/env bash
# Stand-in für den Drucker: startet cupsd und legt den PDF-Drucker von cups-pdf als Standard an,
# wenn er fehlt. Gedruckte Seiten landen als PDF im Ordner, den /etc/cups/cups-pdf.conf nennt.
set -euo pipefail
pgrep -x cupsd > /dev/null || cupsd
for i in $(seq 1 50); do lpstat -r 2> /dev/null | grep -q "is running" && break; sleep 0.2; done
if ! lpstat -p PDF > /dev/null 2>&1; then
  lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
fi
lpadmin -d PDF
