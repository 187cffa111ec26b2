#!/usr/bin/env python3
# Stand-in for the IASI device, not part of the program: a pseudo-terminal linked as /dev/ttyUSB9.
# Commands end in CR and an empty one is ignored. Chr(4) selects inverted mode; Chr(1) connects and
# answers in which mode, then the mode goes back to non-inverted; any other command is echoed back.
# Answers end in CR LF. Each command received is printed on standard output.
import os, pty, signal, sys, time

LINK = "/dev/ttyUSB9"
master, slave = pty.openpty()
os.symlink(os.ttyname(slave), LINK)
os.close(slave)  # as on a cable, what is unread when the port closes is lost
signal.signal(signal.SIGTERM, lambda *_: sys.exit(0))
try:
    inverted, command = False, b""
    while True:
        try:
            data = os.read(master, 1024)
        except OSError:  # the port is closed
            time.sleep(0.05)
            continue
        for byte in data:
            if byte != 13:
                command += bytes([byte])
                continue
            received, command = command, b""
            print("received", repr(received), flush=True)
            if received == b"":
                continue
            if received == b"\x04":
                inverted = True
                continue
            if received == b"\x01":
                received = b"Connected, " + (b"inverted" if inverted else b"non-inverted")
                inverted = False
            os.write(master, received + b"\r\n")
finally:
    os.unlink(LINK)
