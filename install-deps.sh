#!/bin/sh
# Installs from Debian's packages what the build, the program and the tests need (the .NET SDK is on the machine):
# Mono (runs the net48 program and the tests), Xvfb, Firebird 3 (embedded engine and isql-fb), the pt_BR locale,
# and CUPS with its PDF printer, which stands in for the printer of the receipts and reports.
set -e
export DEBIAN_FRONTEND=noninteractive
apt-get update -qq
apt-get install -y -q mono-complete xvfb xauth firebird3.0-server firebird3.0-utils locales cups printer-driver-cups-pdf >/dev/null
sed -i 's/^# *pt_BR.UTF-8/pt_BR.UTF-8/' /etc/locale.gen && locale-gen >/dev/null
(service cups start || cupsd) >/dev/null 2>&1 || true
sleep 2
lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd && lpadmin -d PDF
