#!/bin/bash
# Stand-in for the LDAP directory server: builds and starts Directory.vb on 127.0.0.1:389 with the entries of
# directory.ldif beside this file. Safe to run again: a server already listening is left running.
#   LDAP_PORT (389), LDAP_DATA (directory.ldif here), LDAP_RUN_DIR  may be set to move things
set -e
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
PORT="${LDAP_PORT:-389}"
RUN="${LDAP_RUN_DIR:-/tmp/fentetec-ldap}"
mkdir -p "$RUN"
if (echo > "/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then
  echo "LDAP stand-in already running on 127.0.0.1:$PORT"
  exit 0
fi
dotnet build "$HERE/Ldap.vbproj" -c Release -o "$HERE/bin/out" --nologo -v q > "$RUN/build.log" 2>&1 || { cat "$RUN/build.log" >&2; exit 1; }
LDAP_PORT="$PORT" LDAP_DATA="${LDAP_DATA:-$HERE/directory.ldif}" nohup dotnet "$HERE/bin/out/Ldap.dll" > "$RUN/server.log" 2>&1 9>&- &
echo $! > "$RUN/server.pid"
for i in $(seq 1 100); do
  if (echo > "/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then
    echo "LDAP stand-in listening on 127.0.0.1:$PORT (log: $RUN/server.log)"
    exit 0
  fi
  kill -0 "$(cat "$RUN/server.pid")" 2>/dev/null || break
  sleep 0.2
done
echo "LDAP stand-in did not start:" >&2
cat "$RUN/server.log" >&2
exit 1
