#!/usr/bin/env bash
# GPS stand-in (stubs/): the receiver is a device, so this makes a pseudo-terminal at $GPS_PORT
# (default /dev/ttyUSB9, where Mono's SerialPort.GetPortNames finds it) that sends the NMEA lines
# of FILE, one a second, over and over. It runs COMMAND with the pty_modem.c shim preloaded.
# Usage: stubs/gps.sh FILE COMMAND [ARGS...]
here=$(cd "$(dirname "$0")" && pwd)
file=$1
shift
port=${GPS_PORT:-/dev/ttyUSB9}
[ "$here/pty_modem.so" -nt "$here/pty_modem.c" ] ||
  gcc -shared -fPIC -o "$here/pty_modem.so" "$here/pty_modem.c" -ldl || exit
while :; do
  while IFS= read -r line; do printf '%s\r\n' "$line"; sleep 1; done < "$file"
done | socat -u STDIN "pty,link=$port,rawer" &
feed=$!
trap 'kill $feed' EXIT
while [ ! -e "$port" ]; do sleep 0.1; done
LD_PRELOAD="$here/pty_modem.so" "$@"
