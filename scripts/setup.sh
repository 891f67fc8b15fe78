#!/usr/bin/env bash
# Installs the Debian packages that NoudockReport and its tests need, then starts CUPS with the
# queue "PDF" (printer-driver-cups-pdf), which stands in for the printer.
set -e
packages="mono-runtime libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil libmono-sqlite4.0-cil
  libmono-system-runtime4.0-cil libmono-system-xml-linq4.0-cil libgdiplus xvfb xauth cups cups-client
  printer-driver-cups-pdf sqlite3 fonts-ipafont-gothic xdg-utils poppler-utils"
if ! dpkg -s $packages >/dev/null 2>&1; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends $packages
fi
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 40); do lpstat -r >/dev/null 2>&1 && break; sleep 0.25; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
