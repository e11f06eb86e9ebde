#!/usr/bin/env bash
# Gives Mono's printing (PrintDocument, print preview, page setup) a printer on Debian: CUPS with
# the cups-pdf backend as the default queue "PDF". Printed pages go to ~/PDF (cups-pdf.conf) as
# PDF files. Run as root; running it again changes nothing.
set -euo pipefail
if ! command -v cupsd >/dev/null || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
   apt-get install -y -q --no-install-recommends cups cups-client printer-driver-cups-pdf >/dev/null
fi
lpstat -r 2>/dev/null | grep -q "is running" || /usr/sbin/cupsd
for i in $(seq 20); do
   lpstat -r 2>/dev/null | grep -q "is running" && break
   sleep 0.5
done
lpstat -p PDF >/dev/null 2>&1 ||
   lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
lpstat -d
