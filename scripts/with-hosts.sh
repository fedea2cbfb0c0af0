#!/usr/bin/env bash
# Runs a command with the hosts that RensaVan talks to on 127.0.0.1, then stops them:
#   a real FTP server (Debian's python3-pyftpdlib) on port 2121, user rensavan, password ftp-pass,
#   serving $RENSAVAN_FTP_ROOT (a new temporary folder unless set) with marriage/ and exports/;
#   stubs/ServiceStandIn on port 8731 for the state marriage service and the e-recording service,
#   e-recording user clerk, password erecord-pass.
# Usage: bash scripts/with-hosts.sh COMMAND [ARGS...]
set -u
cd "$(dirname "$0")/.."
export RENSAVAN_FTP_ROOT="${RENSAVAN_FTP_ROOT:-$(mktemp -d)}"
mkdir -p "$RENSAVAN_FTP_ROOT/marriage" "$RENSAVAN_FTP_ROOT/exports"
echo "FTP server folder: $RENSAVAN_FTP_ROOT"
dotnet build stubs/ServiceStandIn -v q -nologo || exit 1
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -u rensavan -P ftp-pass -w -d "$RENSAVAN_FTP_ROOT" \
  > "$RENSAVAN_FTP_ROOT.ftp.log" 2>&1 &
ftp=$!
dotnet stubs/ServiceStandIn/bin/Debug/net10.0/ServiceStandIn.dll 8731 clerk erecord-pass "Deed,Mortgage,Release" &
services=$!
trap 'kill $ftp $services 2>/dev/null; wait 2>/dev/null' EXIT
for port in 2121 8731; do
  for _ in $(seq 100); do (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null && break; sleep 0.2; done
done
"$@"
