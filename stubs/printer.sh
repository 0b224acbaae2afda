#!/usr/bin/env bash
# Stand-in for the printer: CUPS with its PDF printer (Debian's cups and printer-driver-cups-pdf).
# Starts cupsd when it is not running and adds the queue PDF, the default, when it is missing.
# Each printed report becomes a PDF file in cups-pdf's output folder: /root/PDF for root,
# else /var/spool/cups-pdf/ANONYMOUS or the user's ~/PDF.
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 40); do lpstat -r 2>/dev/null | grep -q 'is running' && break; sleep 0.5; done
lpstat -v PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
