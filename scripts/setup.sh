#!/usr/bin/env bash
# Sets up this Debian machine for the build, the tests and the program: installs the packages that
# are missing and starts the services in stubs/ that the program talks to.
set -euo pipefail
cd "$(dirname "$0")/.."
SUDO=""; [ "$(id -u)" -eq 0 ] || SUDO=sudo

need=()
for p in mono-complete xvfb xauth matchbox-window-manager mariadb-server gcc hunspell-en-au libxss1 sqlite3 poppler-utils \
         xdotool cups printer-driver-cups-pdf; do
  dpkg -s "$p" >/dev/null 2>&1 || need+=("$p")
done
if [ ${#need[@]} -gt 0 ]; then
  $SUDO apt-get update -qq
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -qq "${need[@]}" >/dev/null
fi

# The printer: CUPS with the PDF printer of cups-pdf as the default, which writes each print to
# the printing user's ~/PDF.
$SUDO service cups status >/dev/null 2>&1 || $SUDO service cups start >/dev/null
lpstat -p PDF >/dev/null 2>&1 || $SUDO lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpstat -d | grep -q ": PDF$" || $SUDO lpadmin -d PDF

# The program's local database (MariaDB).
bash scripts/db.sh

# The stand-in servers (certificate, host names, database account); started here once built.
bash scripts/server.sh
