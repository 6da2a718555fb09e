#!/usr/bin/env bash
# Starts the stand-ins the programs need on this machine (127.0.0.1 only).
set -euo pipefail
cd "$(dirname "$0")"
bash SqlServer/start.sh
bash SmsGateway/start.sh
bash Ldap/start.sh
bash GsmModem/start.sh
