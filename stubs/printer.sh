#!/usr/bin/env bash
# Stand-in for a printer, a device that is not rebuilt: Debian's CUPS with a cups-pdf queue, whose
# prints land as PDF files in ~/PDF. It installs nothing: it starts cupsd when it is not running
# and makes the queue PDF the default printer.
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 50); do lpstat -r | grep -q "is running" && break; sleep 0.2; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
