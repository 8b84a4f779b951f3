#!/usr/bin/env python3
"""Stand-in for the Hayes modem (and GSM modem for SMS) between the program and its sites.

This is not a modem: it is a plain simulation on the far end of the program's serial link (a
pseudo-terminal made by socat), so modem calls, scheduled calls and incoming alarm calls can be run
without a telephone line. Behind each telephone number it plays the controller of that site with
Controller from device.py, each with its own site id (image bytes 289..308) and values.

Command mode (each command ends with CR; each command and reply is printed):
  AT...                      OK
  ATDT<number>, ATDI<number> CONNECT 9600 after a short ring when the number is a site's, and from
                             then on the link carries that site's controller frames; NO CARRIER for
                             an unknown number
  ATA                        answers an incoming call (CONNECT 9600), NO CARRIER when none rings
  ATH0 / ATH                 hangs up, OK
  AT+CMGF=1                  OK
  AT+CMGS=<number>           "> ", then the text up to Ctrl-Z; replies +CMGS: n and OK. Each SMS is
                             printed and appended to the SMS log (sms.log in the working folder)
Data mode: "+++" returns to command mode (OK); the call stays up until ATH0, or until a command
line comes in data mode, which stands for the program dropping DTR as it closes the port.

Incoming alarm call: on SIGUSR1 the modem rings (RING every 3 s, 10 times at most) as the site of
--call-in (SITE-IZMIR-02 unless given); answered with ATA it connects and plays that site with its
alarm bits set. --ring-after SECONDS rings once that long after the start, for scripted runs.

Sites:   5551001 SITE-ANKARA-01, 5551002 SITE-IZMIR-02 (both in the shipped BASELIST.xml), and
         5551003 SITE-BURSA-03, whose controller has alarm bits set on every call.

Use as a program:  modem.py --port PATH [--gsm-port PATH] [--model 527] [--sms-log FILE]
                   [--call-in SITE] [--ring-after SECONDS]
                   (--gsm-port: a second link that answers as a GSM modem only, for the program's
                   second port when it sends SMS on its own line)
Use as a library:  Modem(name, model); receive(bytes, now) -> reply bytes; poll(now) -> bytes due
                   now (rings, delayed CONNECT, controller frames); call_in(site_id, now).
"""

import argparse
import os
import select
import signal
import sys
import time

sys.path.insert(0, os.path.dirname(os.path.abspath(__file__)))
from device import Controller, open_port, write_all  # noqa: E402

# number -> (site id, values the controller starts from)
SITES = {
    "5551001": ("SITE-ANKARA-01", {"fuelLevel": 72}),
    "5551002": ("SITE-IZMIR-02", {"fuelLevel": 55, "mains": 0}),
    "5551003": ("SITE-BURSA-03", {"fuelLevel": 40, "ALARM1": 0x01, "SHUTDOWN1": 0x02}),
}
# Alarm bytes an incoming call carries (low oil pressure, high temperature).
ALARM_VALUES = {"ALARM1": 0x01, "SHUTDOWN1": 0x02}
CONNECT_DELAY = 2.0
RING_EVERY = 3.0
RINGS = 10
CTRL_Z = 0x1A
ESC = 0x1B


def site_values(site_id):
    for number, (sid, values) in SITES.items():
        if sid == site_id:
            return number, values
    return None, {}


class Modem:
    """One modem line: command mode, data mode with a site's controller, SMS entry."""

    def __init__(self, name, model="527", sms_log="sms.log", can_dial=True, log=None):
        self.name = name
        self.model = str(model)
        self.sms_log = sms_log
        self.can_dial = can_dial
        self.log = log or (lambda text: print(text, flush=True))
        self.cmd = bytearray()
        self.sms_to = None             # number while an SMS text is being taken
        self.sms_text = bytearray()
        self.sms_count = 0
        self.controller = None         # set while a call is up
        self.online = False            # True in data mode
        self.pending = []              # (time, action) done by poll
        self.ringing = None            # (site id, rings left, next ring time)

    # -- replies -------------------------------------------------------------------------------
    def say(self, text):
        self.log("[%s] -> %s" % (self.name, text))
        return b"\r\n" + text.encode("ascii") + b"\r\n"

    def connect(self, site_id, values):
        self.controller = Controller(self.model, site_id=site_id, seed_values=values,
                                     log=lambda text: self.log("[%s] %s %s" % (self.name, site_id, text)))
        self.online = True
        return self.say("CONNECT 9600")

    # -- input ---------------------------------------------------------------------------------
    def receive(self, data, now=None):
        """Takes bytes from the program; returns what the modem answers at once."""
        now = time.monotonic() if now is None else now
        out = bytearray()
        while data:
            if self.online and data[:2].upper() == b"AT" and not self.controller.inbuf:
                # The program closed the port (DTR off) without hanging up: a real modem drops
                # the call then. The pty carries no DTR, so a command line in data mode stands
                # for it.
                self.log("[%s] line dropped (command in data mode): hung up" % self.name)
                self.controller = None
                self.online = False
                continue
            if self.online:
                at = data.find(b"+++")
                part, data = (data, b"") if at < 0 else (data[:at], data[at + 3:])
                if part:
                    out += self.controller.feed(part)
                if at >= 0:
                    self.log("[%s] <- +++" % self.name)
                    self.online = False
                    out += self.say("OK")
                continue
            if self.sms_to is not None:
                for i, b in enumerate(data):
                    if b == CTRL_Z:
                        out += self.send_sms()
                        data = data[i + 1:]
                        break
                    if b == ESC:
                        self.log("[%s] <- SMS to %s cancelled" % (self.name, self.sms_to))
                        self.sms_to = None
                        data = data[i + 1:]
                        break
                    self.sms_text.append(b)
                else:
                    data = b""
                continue
            b, data = data[0], data[1:]
            if b in (13, 10):
                line = self.cmd.decode("latin-1").strip()
                self.cmd.clear()
                if line:
                    out += self.command(line, now)
            else:
                self.cmd.append(b)
                if self.cmd.endswith(b"+++"):      # an escape while already in command mode
                    del self.cmd[-3:]
        return bytes(out)

    def command(self, line, now):
        self.log("[%s] <- %s" % (self.name, line))
        up = line.upper()
        if not up.startswith("AT"):
            return self.say("ERROR")
        body = up[2:]
        if body.startswith("+CMGS="):
            self.sms_to = line[8:].strip().strip('"')
            self.sms_text.clear()
            self.log("[%s] -> >" % self.name)
            return b"\r\n> "
        if body.startswith("D") and self.can_dial:
            number = "".join(c for c in body[1:] if c.isdigit())
            if number in SITES:
                site_id, values = SITES[number]
                self.log("[%s] dialling %s: %s answers" % (self.name, number, site_id))
                self.pending.append((now + CONNECT_DELAY, lambda: self.connect(site_id, values)))
            else:
                self.log("[%s] dialling %s: no such site" % (self.name, number))
                self.pending.append((now + CONNECT_DELAY, lambda: self.say("NO CARRIER")))
            return b""
        if body == "A" and self.can_dial:
            if self.ringing:
                site_id = self.ringing[0]
                self.ringing = None
                _, values = site_values(site_id)
                values = dict(values, **ALARM_VALUES)
                self.pending.append((now + 1.0, lambda: self.connect(site_id, values)))
                return b""
            return self.say("NO CARRIER")
        if body.startswith("H"):
            if self.controller:
                self.log("[%s] hung up" % self.name)
            self.controller = None
            self.online = False
            self.pending.clear()
            return self.say("OK")
        return self.say("OK")

    def send_sms(self):
        text = self.sms_text.decode("latin-1")
        self.sms_count += 1
        self.log("[%s] SMS %d to %s:\n%s" % (self.name, self.sms_count, self.sms_to,
                                             text.replace("\r", "\n")))
        if self.sms_log:
            with open(self.sms_log, "a") as f:
                f.write("%s to %s\n%s\n\n" % (time.strftime("%Y-%m-%d %H:%M:%S"), self.sms_to,
                                             text.replace("\r", "\n")))
        self.sms_to = None
        self.sms_text.clear()
        return self.say("+CMGS: %d" % self.sms_count) + self.say("OK")

    # -- time ----------------------------------------------------------------------------------
    def call_in(self, site_id, now=None):
        """Starts an incoming call from site_id."""
        now = time.monotonic() if now is None else now
        if self.controller:
            self.log("[%s] incoming call from %s refused: line busy" % (self.name, site_id))
            return
        self.log("[%s] incoming call from %s" % (self.name, site_id))
        self.ringing = (site_id, RINGS, now)

    def poll(self, now=None):
        """Bytes due now: a ring, a delayed reply, or the controller's unasked frames."""
        now = time.monotonic() if now is None else now
        out = bytearray()
        for item in [p for p in self.pending if p[0] <= now]:
            self.pending.remove(item)
            out += item[1]()
        if self.ringing and self.ringing[2] <= now:
            site_id, left, _ = self.ringing
            out += self.say("RING")
            self.ringing = (site_id, left - 1, now + RING_EVERY) if left > 1 else None
            if self.ringing is None:
                self.log("[%s] nobody answered %s" % (self.name, site_id))
        if self.online:
            out += self.controller.tick()
        return bytes(out)


def main(argv=None):
    ap = argparse.ArgumentParser(description="Hayes and GSM modem stand-in on a serial link.")
    ap.add_argument("--port", required=True, help="pseudo-terminal path of the far end of the link")
    ap.add_argument("--gsm-port", help="second link that answers as a GSM modem (SMS only)")
    ap.add_argument("--model", default="527", help="controller model the sites play, e.g. 527, 547")
    ap.add_argument("--sms-log", default="sms.log", help="file each SMS is appended to")
    ap.add_argument("--call-in", default="SITE-IZMIR-02", help="site id an incoming call comes from")
    ap.add_argument("--ring-after", type=float, help="ring once this many seconds after the start")
    args = ap.parse_args(argv)

    def log(text):
        sys.stdout.write(time.strftime("%H:%M:%S ") + text + "\n")
        sys.stdout.flush()

    lines = [(open_port(args.port), Modem("modem", args.model, args.sms_log, True, log))]
    if args.gsm_port:
        lines.append((open_port(args.gsm_port), Modem("gsm", args.model, args.sms_log, False, log)))
    modem = lines[0][1]
    log("modem on %s%s, sites %s; SIGUSR1 (pid %d) rings as %s"
        % (args.port, ", GSM modem on " + args.gsm_port if args.gsm_port else "",
           ", ".join("%s %s" % (n, s) for n, (s, _) in SITES.items()), os.getpid(), args.call_in))

    calls = []
    signal.signal(signal.SIGUSR1, lambda *_: calls.append(args.call_in))
    if args.ring_after is not None:
        ring_at = time.monotonic() + args.ring_after
    else:
        ring_at = None
    try:
        while True:
            try:
                ready, _, _ = select.select([fd for fd, _ in lines], [], [], 0.05)
            except InterruptedError:
                ready = []
            for fd, line in lines:
                if fd in ready:
                    try:
                        data = os.read(fd, 4096)
                    except BlockingIOError:
                        data = b""
                    reply = line.receive(data) if data else b""
                    if reply:
                        write_all(fd, reply, log)
            if ring_at is not None and time.monotonic() >= ring_at:
                ring_at = None
                calls.append(args.call_in)
            while calls:
                modem.call_in(calls.pop())
            for fd, line in lines:
                due = line.poll()
                if due:
                    write_all(fd, due, log)
    except KeyboardInterrupt:
        pass


if __name__ == "__main__":
    main()
