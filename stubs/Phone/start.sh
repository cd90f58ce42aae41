#!/bin/bash
# Starts the fake phone (stand-in for a mobile phone on a serial port): socat makes a pty pair,
# the program's phone profile uses the port /tmp/garverix-phone, and Phone.exe answers AT commands
# on the other end, /tmp/garverix-phone-modem. Ctrl-C stops both.
#   stubs/Phone/start.sh [state folder]            (default /tmp/garverix-phone-estado)
# From another shell, while it runs:
#   mono stubs/Phone/bin/Debug/net48/Phone.exe receive <from> <text> [state folder]
#   mono stubs/Phone/bin/Debug/net48/Phone.exe network 0|1 [state folder]
set -e
dir="$(cd "$(dirname "$0")" && pwd)"
exe="$dir/bin/Debug/net48/Phone.exe"
[ -f "$exe" ] || dotnet build "$dir/Phone.vbproj"
rm -f /tmp/garverix-phone /tmp/garverix-phone-modem
socat -d -d pty,raw,echo=0,link=/tmp/garverix-phone pty,raw,echo=0,link=/tmp/garverix-phone-modem &
socat_pid=$!
trap 'kill $socat_pid 2>/dev/null' EXIT
while [ ! -e /tmp/garverix-phone-modem ]; do sleep 0.1; done
mono "$exe" /tmp/garverix-phone-modem "$@"
