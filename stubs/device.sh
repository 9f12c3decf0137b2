#!/usr/bin/env bash
# Stand-in serial device: runs the command given with a virtual serial port up, then takes it down.
# socat joins two pseudo-terminals: the program's end is linked at $STUB_PORT, where Mono's
# SerialPort.GetPortNames finds it; the device's end is $STUB_DEVICE, to read what the program
# sent and write what it should receive. modemlines.c, preloaded, lets Mono open a pty as a port.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
export STUB_PORT=${STUB_PORT:-/dev/ttyUSB0}
if [ -e "$STUB_PORT" ]; then echo "device.sh: $STUB_PORT exists already" >&2; exit 2; fi
work=$(mktemp -d)
export STUB_DEVICE=$work/device
gcc -shared -fPIC -O2 -o "$work/modemlines.so" "$here/modemlines.c" -ldl
socat pty,raw,echo=0,link="$STUB_PORT" pty,raw,echo=0,link="$STUB_DEVICE" &
socat_pid=$!
trap 'kill $socat_pid 2>/dev/null; rm -rf "$work"; rm -f "$STUB_PORT"' EXIT
while [ ! -e "$STUB_PORT" ] || [ ! -e "$STUB_DEVICE" ]; do sleep 0.1; done
LD_PRELOAD=$work/modemlines.so "$@"
