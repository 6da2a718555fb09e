#!/bin/bash
# Stand-in for the LDAP directory server: stops the server started by start.sh.
RUN="${LDAP_RUN_DIR:-/tmp/fentetec-ldap}"
if [ -f "$RUN/server.pid" ]; then
  kill "$(cat "$RUN/server.pid")" 2>/dev/null
  rm -f "$RUN/server.pid"
fi
exit 0
