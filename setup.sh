#!/usr/bin/env bash
# Installs the Debian packages that the program and its tests need, when missing, and starts the printer stand-in.
set -e
cd "$(dirname "$0")"
pkgs="mono-runtime libmono-system-windows-forms4.0-cil libgdiplus libmono-i18n-cjk4.0-cil libmono-system-xml-linq4.0-cil fonts-ipafont xvfb xauth"
dpkg -s $pkgs >/dev/null 2>&1 || {
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq --no-install-recommends $pkgs
}
bash stubs/printer.sh
