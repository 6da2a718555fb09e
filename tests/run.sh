#!/usr/bin/env bash
# The test command: installs the Debian packages that are missing, builds both programs, the
# stand-ins and the tests, starts the stand-ins, and runs every test under Mono in Xvfb.
# Arguments, when given, pick the tests whose "Class.Method" name contains one of them.
set -euo pipefail
cd "$(dirname "$0")/.."
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
need=()
for pkg in mono-complete xvfb xauth postgresql postgresql-contrib cups printer-driver-cups-pdf poppler-utils tesseract-ocr fonts-wine xdotool; do
  dpkg -s "$pkg" >/dev/null 2>&1 || need+=("$pkg")
done
if [ ${#need[@]} -gt 0 ]; then
  $SUDO apt-get update -q
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -q "${need[@]}"
fi
# Passes and reports print to CUPS's PDF printer (queue PDF, the default printer); pages land in ~/PDF.
cups_up() { lpstat -r 2>/dev/null | grep -qx "scheduler is running"; }
cups_up || { $SUDO cupsd; for i in $(seq 20); do cups_up && break; sleep 0.5; done; }
lpstat -p PDF >/dev/null 2>&1 || $SUDO lpadmin -p PDF -v cups-pdf:/ -E -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
$SUDO lpadmin -d PDF
# One build and test run at a time on this machine (they share the bin folders).
exec 9>/tmp/fentetec-tests.lock
flock 9
dotnet build tests/FenteTec.Tests/FenteTec.Tests.vbproj -nologo -v q -clp:ErrorsOnly 9>&-
for proj in stubs/*/*.vbproj; do
  [ "$(basename "$proj")" = StandIns.vbproj ] && continue
  dotnet build "$proj" -c Release -o "$(dirname "$proj")/bin/out" -nologo -v q -clp:ErrorsOnly 9>&-
done
# The stand-ins and the tests run in namespaces of their own: a network holding only the loopback
# (every address the program uses is 127.0.0.1, and no other can be reached) and a process space
# whose processes all end with the run. The stand-ins keep their files under /tmp/fentetec-tests.
export TDS_PGDATA=/tmp/fentetec-tests/pgdata TDS_RUN_DIR=/tmp/fentetec-tests/sqlserver \
  SMS_GATEWAY_DIR=/tmp/fentetec-tests/smsgateway LDAP_RUN_DIR=/tmp/fentetec-tests/ldap \
  GSM_MODEM_DIR=/tmp/fentetec-tests/gsmmodem GSM_MODEM_PORT=/tmp/ttyUSBtest \
  FONTCONFIG_FILE="$PWD/stubs/fonts.conf" ROOT="$PWD"
mkdir -p /tmp/fentetec-tests
exec ${SUDO:+sudo -E} unshare --net --pid --fork --mount --mount-proc bash -c '
ip link set lo up
# The first-run server name the README gives, this PC name, stands for 127.0.0.1 here, where the stand-in listens.
getent hosts "$(hostname)" | grep -q "^127\.0\.0\.1 " || { (echo "127.0.0.1 $(hostname)"; cat /etc/hosts) > /tmp/fentetec-tests/hosts; mount --bind /tmp/fentetec-tests/hosts /etc/hosts; }
bash "$ROOT/stubs/start.sh" 9>&- >/dev/null
cd "$ROOT/tests/FenteTec.Tests/bin/Debug/net48"
MONO_IOMAP=all timeout 3600 xvfb-run -a -s "-screen 0 1280x1024x24" mono FenteTec.Tests.exe "$@"
rc=$?
bash "$ROOT/stubs/SqlServer/stop.sh" >/dev/null 2>&1
exit $rc' run "$@"
