#!/usr/bin/env bash
# The test command: installs the Debian packages that are missing, builds both programs, the
# stand-ins and the tests, starts the stand-ins, and runs every test under Mono in Xvfb.
# Arguments, when given, pick the tests whose "Class.Method" name contains one of them.
set -euo pipefail
cd "$(dirname "$0")/.."
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
need=()
for pkg in mono-complete xvfb xauth postgresql postgresql-contrib cups printer-driver-cups-pdf poppler-utils tesseract-ocr fonts-wine; do
  dpkg -s "$pkg" >/dev/null 2>&1 || need+=("$pkg")
done
if [ ${#need[@]} -gt 0 ]; then
  $SUDO apt-get update -q
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -q "${need[@]}"
fi
# Passes and reports print to CUPS's PDF printer (queue PDF, the default printer); pages land in ~/PDF.
lpstat -r >/dev/null 2>&1 || { $SUDO cupsd; for i in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done; }
lpstat -p PDF >/dev/null 2>&1 || $SUDO lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
$SUDO lpadmin -d PDF
# One build and test run at a time on this machine (they share the bin folders, the database and port 9500).
exec 9>/tmp/fentetec-tests.lock
flock 9
dotnet build tests/FenteTec.Tests/FenteTec.Tests.vbproj -nologo -v q -clp:ErrorsOnly 9>&-
# The stand-ins keep running after this run: they must not inherit the lock.
bash stubs/start.sh 9>&-
export FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
cd tests/FenteTec.Tests/bin/Debug/net48
MONO_IOMAP=all timeout 3600 xvfb-run -a -s "-screen 0 1280x1024x24" mono FenteTec.Tests.exe "$@"
