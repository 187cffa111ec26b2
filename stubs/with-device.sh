#!/usr/bin/env bash
# Runs the command given beside the stand-in IASI device (iasi-device.py) on /dev/ttyUSB9, with the
# stand-in cable (tiocm.c) preloaded so that Mono can open that port; stops the device after it.
# What the device received goes to /tmp/iasi-device.log.
here=$(cd "$(dirname "$0")" && pwd)
lib=$(mktemp -d)/tiocm.so
gcc -shared -fPIC -o "$lib" "$here/tiocm.c" -ldl || exit 1
python3 "$here/iasi-device.py" > /tmp/iasi-device.log &
device=$!
for _ in $(seq 50); do [ -e /dev/ttyUSB9 ] && break; sleep 0.1; done
LD_PRELOAD=$lib "$@"
status=$?
kill "$device"
wait "$device"
exit $status
