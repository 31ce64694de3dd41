#!/bin/bash
# Starts CUPS with the cups-pdf printer "PDF" as the default printer (the printer stand-in).
# Printed pages land as PDF files in ${HOME}/PDF (see /etc/cups/cups-pdf.conf).
pgrep -x cupsd > /dev/null || /usr/sbin/cupsd
for i in $(seq 1 20); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.5; done
lpstat -p PDF > /dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
