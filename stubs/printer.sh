#!/usr/bin/env bash
# Stand-in for the user's printer: CUPS with a cups-pdf queue "PDF" as the default printer, so that each printed page becomes a PDF in /var/spool/cups-pdf/part.
set -e
out=/var/spool/cups-pdf/part
dpkg -s cups printer-driver-cups-pdf poppler-utils >/dev/null 2>&1 || {
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq --no-install-recommends cups printer-driver-cups-pdf poppler-utils
}
sed -i -E "s|^#? *Out .*|Out $out|; s|^#? *UserUMask .*|UserUMask 0022|" /etc/cups/cups-pdf.conf
mkdir -p "$out"
lpstat -r | grep -q "is running" || /usr/sbin/cupsd
for i in $(seq 50); do lpstat -r | grep -q "is running" && break; sleep 0.2; done
lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF
