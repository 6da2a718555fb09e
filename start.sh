#!/usr/bin/env bash
# Starts FenteTec or AGPUpgrade under Mono, with the stand-ins from stubs/ it needs, under Xvfb
# when there is no display.  Usage: bash start.sh FenteTec|AGPUpgrade
set -euo pipefail
cd "$(dirname "$0")"
prog="${1:-FenteTec}"
case "$prog" in
  FenteTec) proj=FenteTec/src/FenteTec.vbproj ;;
  AGPUpgrade) proj=AGPUpgrade/src/AGPUpgrade.vbproj ;;
  *) echo "usage: bash start.sh FenteTec|AGPUpgrade" >&2; exit 2 ;;
esac
dotnet build "$proj" -nologo -v q -clp:ErrorsOnly
bash stubs/start.sh
export FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
cd "$(dirname "$proj")/bin/Debug/net48"
if [ -n "${DISPLAY:-}" ]; then
  MONO_IOMAP=all exec mono "$prog.exe"
else
  MONO_IOMAP=all exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$prog.exe"
fi
