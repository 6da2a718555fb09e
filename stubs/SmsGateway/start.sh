#!/bin/bash
# Stand-in for the HTTP SMS gateway: builds and starts it on 127.0.0.1:8500 (FenteTec's SMSGateway setting points
# there). Safe to run again: when it already listens, it is left running. Stop with: kill $(cat "$RUN/server.pid").
#   SMS_GATEWAY_PORT (8500), SMS_GATEWAY_DIR (/tmp/fentetec-smsgateway: messages.txt, server.log) may be set to move things
set -e
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
PORT="${SMS_GATEWAY_PORT:-8500}"
RUN="${SMS_GATEWAY_DIR:-/tmp/fentetec-smsgateway}"
mkdir -p "$RUN"
if (echo > "/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then
  echo "SMS gateway stand-in already running on 127.0.0.1:$PORT"
  exit 0
fi
dotnet build "$HERE/SmsGateway.vbproj" -c Release -o "$HERE/bin/out" --nologo -v q > "$RUN/build.log" 2>&1 || { cat "$RUN/build.log" >&2; exit 1; }
# 9>&-: the lock that tests/run.sh holds on fd 9 is not handed on to the server.
SMS_GATEWAY_PORT="$PORT" SMS_GATEWAY_DIR="$RUN" nohup dotnet "$HERE/bin/out/SmsGateway.dll" > "$RUN/server.log" 2>&1 9>&- &
echo $! > "$RUN/server.pid"
for i in $(seq 1 100); do
  if (echo > "/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then
    echo "SMS gateway stand-in listening on 127.0.0.1:$PORT (messages: $RUN/messages.txt)"
    exit 0
  fi
  kill -0 "$(cat "$RUN/server.pid")" 2>/dev/null || break
  sleep 0.2
done
echo "SMS gateway stand-in did not start:" >&2
cat "$RUN/server.log" >&2
exit 1
