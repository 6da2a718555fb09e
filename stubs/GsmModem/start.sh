#!/bin/bash
# Stand-in for a GSM modem: builds and starts it; its serial port (a pseudo-terminal) is linked at /dev/ttyUSB0, the
# port name to give FenteTec (TBL_Parameters.Port). Safe to run again: when it already runs, it is left running.
# Stop with: kill $(cat "$RUN/modem.pid").
#   GSM_MODEM_PORT, GSM_MODEM_DIR (/tmp/fentetec-gsmmodem: port, sent.txt, inbox/, modem.log) may be set to move things
set -e
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
# The port is linked where a USB modem appears, /dev/ttyUSB0, or at /tmp/ttyUSB0 when /dev cannot be written; its
# name is kept in "$RUN/port" (TBL_Parameters.Port holds up to 15 characters).
if [ -w /dev ]; then PORT="${GSM_MODEM_PORT:-/dev/ttyUSB0}"; else PORT="${GSM_MODEM_PORT:-/tmp/ttyUSB0}"; fi
RUN="${GSM_MODEM_DIR:-/tmp/fentetec-gsmmodem}"
mkdir -p "$RUN"
if [ -f "$RUN/modem.pid" ] && kill -0 "$(cat "$RUN/modem.pid")" 2>/dev/null && [ -e "$PORT" ]; then
  echo "GSM modem stand-in already running on $PORT"
  exit 0
fi
dotnet build "$HERE/GsmModem.vbproj" -c Release -o "$HERE/bin/out" --nologo -v q > "$RUN/build.log" 2>&1 || { cat "$RUN/build.log" >&2; exit 1; }
# 9>&-: the lock that tests/run.sh holds on fd 9 is not handed on to the server.
GSM_MODEM_PORT="$PORT" GSM_MODEM_DIR="$RUN" nohup dotnet "$HERE/bin/out/GsmModem.dll" > "$RUN/server.log" 2>&1 9>&- &
echo $! > "$RUN/modem.pid"
for i in $(seq 1 100); do
  if [ -L "$PORT" ] && [ -e "$PORT" ] && grep -q "GSM modem stand-in on" "$RUN/server.log" 2>/dev/null; then
    echo "GSM modem stand-in on $PORT (files: $RUN)"
    exit 0
  fi
  kill -0 "$(cat "$RUN/modem.pid")" 2>/dev/null || break
  sleep 0.2
done
echo "GSM modem stand-in did not start:" >&2
cat "$RUN/server.log" >&2
exit 1
