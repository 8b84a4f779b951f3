#!/usr/bin/env python3
"""Stand-in for the generator controller that the program monitors over a serial line.

This is not the controller's firmware: it is a plain simulation, so the program can be run and
tested without the hardware. It sits on the far end of the serial link (a pseudo-terminal made by
socat) and speaks the controller's frame protocol as the program fixes it:

  every frame, both ways: AA, LEN, CODE, LEN payload bytes, CS (sum of all earlier bytes mod 256)
  request  AA 09 D P b0..b7 CS   D=2 reads part P, D=3 writes part P
           part n = image bytes 8n..8n+7 (256-byte image: parts 0..31; 527/537/547: 512 bytes, 0..63)
           write part 128 sets the clock (BCD year, month, day, day of week, hour, minute, second)
           write part 129 sets the run mode from b0; read part 129 is the poll for measurements
  replies  code 2, LEN 9, [P, 8 image bytes]  answers a read
           code 3, LEN 1, [P]                 acknowledges a write
           code 1, LEN 106, measurements      answers the poll, and for 527/537/547 is also sent
                                              unasked about once a second

Measurement payload (106 bytes), words little-endian:
   0..27   mains:     voltage R, S, T, RS, ST, TR (1 V), current R, S, T (0.1 A), frequency (0.1 Hz),
                      kW, kVA, kVAr (0.1), cos phi (0.01)
  28..55   generator: the same fourteen words for U, V, W
  56..63   raw ADC counts: oil, temperature, spare, battery
  64..71   oil pressure (0.1 bar), coolant temperature (1 C), fuel level (1 %), battery (0.1 V)
  72..85   bytes LED1..4, Blink1, Blink2, Steady1, Steady2, RELAY1..3, INPUT1..3
  86..98   alarm bytes ALARM1..4, WARNING1..2, LOADDUMP1..4, SHUTDOWN1..3
  99..105  clock, BCD: year (two digits), month, day, day of week, hour, minute, second

The image is made at start with plausible values (or loaded from --image FILE, which then also
keeps the writes). Site id: image bytes 289..308 of the 512-byte image. The clock starts at the
host's time plus --clock-offset. Measurements drift slowly around their nominal values and follow
the run mode (test and load test run the generator); fuel below 20 % raises the low-fuel warning bit.

It prints each request it receives, each change to its image, clock and run mode, and at most one
line a second about the measurement frames it sends.

Use as a program:  device.py --model 527 --port PATH [--log FILE] [--image FILE]
                   [--clock-offset SECONDS] [--set NAME=VALUE ...]
Use as a library:  Controller(model, site_id=None, seed_values=None); feed(bytes) -> reply bytes;
                   tick() -> unasked frames due now (b"" when none); optional log= (a function
                   taking a line), image=, clock_offset=; on_write is called after an image change.
"""

import argparse
import datetime
import os
import random
import select
import sys
import termios
import time
import tty

SOM = 0xAA
MAX_LEN = 150
MEASUREMENT_LEN = 106
BIG_MODELS = ("527", "537", "547")

# Run-mode byte (b0 of a part-129 write) by model, as the program sends it.
RUN_MODES = {
    "507": {128: "auto", 64: "off", 32: "test", 16: "load test"},
    "217": {16: "auto", 64: "off", 32: "test", 128: "load test"},
}
DEFAULT_RUN_MODES = {16: "auto", 32: "off", 64: "test", 128: "load test"}

# Words of the measurement frame in order, with the scale a word counts in.
WORDS = [
    ("networkVoltagePhaseR", 1), ("networkVoltagePhaseS", 1), ("networkVoltagePhaseT", 1),
    ("networkVoltagePhaseRS", 1), ("networkVoltagePhaseST", 1), ("networkVoltagePhaseTR", 1),
    ("networkCurrentPhaseR", 0.1), ("networkCurrentPhaseS", 0.1), ("networkCurrentPhaseT", 0.1),
    ("networkFrequency", 0.1), ("networkKW", 0.1), ("networkKVA", 0.1), ("networkKVAr", 0.1),
    ("networkCosPhi", 0.01),
    ("generatorVoltagePhaseU", 1), ("generatorVoltagePhaseV", 1), ("generatorVoltagePhaseW", 1),
    ("generatorVoltagePhaseUV", 1), ("generatorVoltagePhaseVW", 1), ("generatorVoltagePhaseWU", 1),
    ("generatorCurrentPhaseU", 0.1), ("generatorCurrentPhaseV", 0.1), ("generatorCurrentPhaseW", 0.1),
    ("generatorFrequency", 0.1), ("generatorKW", 0.1), ("generatorKVA", 0.1), ("generatorKVAr", 0.1),
    ("generatorCosPhi", 0.01),
    ("ADC_OIL", 1), ("ADC_TEMP", 1), ("ADC_SPARE", 1), ("ADC_BATT", 1),
    ("oilPressure", 0.1), ("waterTemperature", 1), ("fuelLevel", 1), ("batteryVoltage", 0.1),
]
BYTES = [
    "LED1", "LED2", "LED3", "LED4", "Blink1", "Blink2", "Steady1", "Steady2",
    "RELAY1", "RELAY2", "RELAY3", "INPUT1", "INPUT2", "INPUT3",
    "ALARM1", "ALARM2", "ALARM3", "ALARM4", "WARNING1", "WARNING2",
    "LOADDUMP1", "LOADDUMP2", "LOADDUMP3", "LOADDUMP4", "SHUTDOWN1", "SHUTDOWN2", "SHUTDOWN3",
]


def frame(code, payload):
    """A complete frame: AA, LEN, CODE, payload, checksum."""
    head = bytes([SOM, len(payload), code]) + bytes(payload)
    return head + bytes([sum(head) & 0xFF])


def bcd(n):
    return ((n // 10) << 4) | (n % 10)


def from_bcd(b):
    return (b >> 4) * 10 + (b & 0x0F)


def counter_bytes(value):
    """Five bytes a counter is kept in: a word whose zero bits count 0..15, then value // 16."""
    rest, units = divmod(value, 16)
    word = (0xFFFF << units) & 0xFFFF
    return bytes([word & 0xFF, word >> 8, rest & 0xFF, (rest >> 8) & 0xFF, (rest >> 16) & 0xFF])


def journal_record(when, kind):
    """Five bytes of a journal entry: time word, date word, type."""
    t = (when.hour << 11) | (when.minute << 5) | (when.second // 2)
    d = ((when.year - 2000) << 9) | (when.month << 5) | when.day
    return bytes([t & 0xFF, t >> 8, d & 0xFF, d >> 8, kind])


def make_image(model, site_id=None):
    """A memory image with plausible settings, counters and journal entries."""
    size = 512 if model in BIG_MODELS else 256
    img = bytearray(size)
    for i in range(10):                       # calibration words
        img[2 * i:2 * i + 2] = (1000).to_bytes(2, "little")
    img[20:25] = bytes([100, 100, 0, 1, 0])   # kVA and battery calibration, speed, address, idle
    img[25:30] = counter_bytes(153)           # engine cranks
    img[30:35] = counter_bytes(148)           # genset runs
    img[35:40] = counter_bytes(97)            # genset on load
    img[40:45] = counter_bytes(123456)        # run hours x100
    img[45:50] = counter_bytes(6550)          # hours to service x100
    img[50:55] = counter_bytes(7200)          # time to service x60
    img[55] = 3                               # last journal entry
    img[56:116] = b"\xff" * 60
    base = datetime.datetime(2024, 11, 4, 9, 12, 30)
    for n, kind in enumerate((128, 129, 7, 26)):
        img[56 + 5 * n:61 + 5 * n] = journal_record(base + datetime.timedelta(days=3 * n, hours=n), kind)
    sensors = ((10, 0), (40, 20), (80, 40), (120, 60), (160, 80), (184, 100),     # oil: ohm, 0.1 bar
               (50, 120), (90, 100), (160, 80), (320, 60), (700, 40), (1800, 20))  # temperature: ohm, C
    # (each table in rising resistance, the order the program stores it in)
    for n, (ohm, value) in enumerate(sensors):
        img[130 + 4 * n:134 + 4 * n] = ohm.to_bytes(2, "little") + value.to_bytes(2, "little")
    img[186:204] = bytes(range(18))           # relay functions
    img[204:206] = (100).to_bytes(2, "little")  # current transformer ratio
    img[206:225] = bytes([1, 1, 8, 10, 15, 98, 95, 55, 54, 45, 46, 230, 170, 230, 170, 10, 80, 75, 55])
    img[225:229] = (500).to_bytes(2, "little") + (300).to_bytes(2, "little")
    img[229:256] = bytes([5, 3, 50, 10, 6, 2, 10, 2, 60, 30, 1, 1, 0, 60, 0, 0, 5, 6, 0, 0,
                          0xD2, 0x04, 0, 0, 0, 0, 0])
    if size == 256:
        img[255] = ord("A")                   # serial letter (with the password word: A-1234)
    if size == 512:
        img[257:341] = b"\xff" * 84
        img[257:268] = bytes(int(c) for c in "05321234567")   # telephone 1
        img[325:341] = bytes([20, 10, 8, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0])
        img[347:447] = b"\xff" * 100
        img[347:352] = journal_record(base - datetime.timedelta(days=40), 10)
        set_site_id(img, site_id if site_id is not None else "SITE-" + model)
    return img


def set_site_id(img, site_id):
    """Site id, space-padded to 20 bytes at 289..308 (512-byte image only)."""
    if len(img) >= 309:
        img[289:309] = site_id.encode("latin-1")[:20].ljust(20, b" ")


class Controller:
    """One controller: its memory image, clock, run mode and simulated measurements."""

    def __init__(self, model, site_id=None, seed_values=None, image=None, clock_offset=0.0,
                 log=None, seed=None):
        self.model = str(model)
        self.big = self.model in BIG_MODELS
        self.parts = 64 if self.big else 32
        self.image = bytearray(image) if image is not None else make_image(self.model, site_id)
        if site_id is not None:
            set_site_id(self.image, site_id)
        self.clock_offset = float(clock_offset)
        self.mode = "auto"
        self.seed_values = dict(seed_values or {})
        self.log = log or (lambda text: print(text, flush=True))
        self.on_write = None                  # called after the image changed
        self.rng = random.Random(seed)
        self.drift = {}
        self.fuel = float(self.seed_values.get("fuelLevel", 18.0))
        self.inbuf = bytearray()
        self.next_unasked = time.monotonic() + 1.0
        self.polls = 0                        # polls and frames since the last measurement line
        self.frames = 0
        self.next_line = 0.0

    # -- clock ---------------------------------------------------------------------------------
    def now(self):
        return datetime.datetime.now() + datetime.timedelta(seconds=self.clock_offset)

    def clock_bytes(self):
        t = self.now()
        return bytes([bcd(t.year % 100), bcd(t.month), bcd(t.day), bcd(t.weekday()),
                      bcd(t.hour), bcd(t.minute), bcd(t.second)])

    # -- serial side ---------------------------------------------------------------------------
    def feed(self, data):
        """Takes received bytes; returns the replies to the requests they complete."""
        self.inbuf += data
        out = bytearray()
        while self.inbuf:
            if self.inbuf[0] != SOM:
                start = self.inbuf.find(SOM)
                dropped = self.inbuf if start < 0 else self.inbuf[:start]
                self.log("<- skipped " + dropped.hex(" "))
                del self.inbuf[:len(dropped)]
                continue
            if len(self.inbuf) < 2:
                break
            length = self.inbuf[1]
            if length > MAX_LEN:
                self.log("<- bad length %d, skipped AA" % length)
                del self.inbuf[0]
                continue
            if len(self.inbuf) < length + 4:
                break
            raw = bytes(self.inbuf[:length + 4])
            if sum(raw[:-1]) & 0xFF != raw[-1]:
                self.log("<- checksum error " + raw.hex(" "))
                del self.inbuf[0]
                continue
            del self.inbuf[:length + 4]
            out += self.request(raw[2], raw[3:-1], raw)
        return bytes(out)

    def tick(self):
        """Frames due now without a request: measurements every second for 527/537/547."""
        if not self.big or time.monotonic() < self.next_unasked:
            return b""
        self.next_unasked = time.monotonic() + 1.0
        return self.measurement_frame()

    def request(self, code, payload, raw):
        if len(payload) != 9 or code not in (2, 3):
            self.log("<- unknown request " + raw.hex(" "))
            return b""
        part, data = payload[0], payload[1:]
        if code == 2:
            if part == 129:
                self.polls += 1
                return self.measurement_frame()
            if part == 128:
                self.log("<- read clock")
                return frame(2, bytes([128]) + self.clock_bytes() + b"\x00")
            if part < self.parts:
                self.log("<- read part %d" % part)
                return frame(2, bytes([part]) + self.image[8 * part:8 * part + 8])
            self.log("<- read part %d, outside the image: answered with zeros" % part)
            return frame(2, bytes([part]) + bytes(8))
        if part == 128:
            self.set_clock(data)
        elif part == 129:
            modes = RUN_MODES.get(self.model, DEFAULT_RUN_MODES)
            new = modes.get(data[0])
            self.log("<- write part 129: run mode byte %d -> %s (was %s)" % (data[0], new, self.mode))
            if new:
                self.mode = new
        elif part < self.parts:
            old = bytes(self.image[8 * part:8 * part + 8])
            self.image[8 * part:8 * part + 8] = data
            if old != data:
                self.log("<- write part %d (bytes %d..%d): %s -> %s"
                         % (part, 8 * part, 8 * part + 7, old.hex(" "), data.hex(" ")))
                if self.on_write:
                    self.on_write(self.image)
            else:
                self.log("<- write part %d: unchanged" % part)
        else:
            self.log("<- write part %d, outside the image: ignored" % part)
        return frame(3, bytes([part]))

    def set_clock(self, data):
        try:
            year, month, day = 2000 + from_bcd(data[0]), from_bcd(data[1]), from_bcd(data[2])
            hour, minute, second = from_bcd(data[4]), from_bcd(data[5]), from_bcd(data[6])
            new = datetime.datetime(year, month, day, hour, minute, second)
        except ValueError:
            self.log("<- write part 128: not a clock " + data.hex(" "))
            return
        old = self.now()
        self.clock_offset = (new - datetime.datetime.now()).total_seconds()
        self.log("<- write part 128: clock %s -> %s" % (old.strftime("%Y-%m-%d %H:%M:%S"),
                                                         new.strftime("%Y-%m-%d %H:%M:%S")))

    # -- simulation ----------------------------------------------------------------------------
    def wander(self, name, nominal, spread):
        """nominal plus a slowly drifting offset of about +-spread."""
        d = self.drift.get(name, 0.0) * 0.9 + self.rng.uniform(-spread, spread) * 0.3
        self.drift[name] = d
        return nominal + d

    def values(self):
        """Current measurements in engineering units, plus the LED, relay, input and alarm bytes."""
        v = {}
        mains_up = self.seed_values.get("mains", 1) != 0
        running = self.mode in ("test", "load test") or (self.mode == "auto" and not mains_up)
        gen_load = running and (self.mode == "load test" or not mains_up)
        for side, phases, up, on_load in (("network", "RST", mains_up, mains_up and not gen_load),
                                          ("generator", "UVW", running, gen_load)):
            pairs = [a + b for a, b in zip(phases, phases[1:] + phases[0])]
            for p in phases:
                v["%sVoltagePhase%s" % (side, p)] = self.wander(side + p, 230, 3) if up else 0
                v["%sCurrentPhase%s" % (side, p)] = self.wander(side + "I" + p, 42, 2) if on_load else 0
            for p in pairs:
                v["%sVoltagePhase%s" % (side, p)] = self.wander(side + p, 400, 4) if up else 0
            v[side + "Frequency"] = self.wander(side + "f", 50.0, 0.1) if up else 0
            kw = sum(v["%sCurrentPhase%s" % (side, p)] for p in phases) * 230 * 0.95 / 1000
            v[side + "KW"] = kw
            v[side + "KVA"] = kw / 0.95
            v[side + "KVAr"] = kw / 0.95 * 0.31
            v[side + "CosPhi"] = 0.95 if on_load else 0
        if running:
            self.fuel = max(0.0, self.fuel - 0.01)
        v["oilPressure"] = self.wander("oil", 4.2, 0.2) if running else 0
        v["waterTemperature"] = self.wander("temp", 78, 1.5) if running else self.wander("temp", 35, 0.5)
        v["fuelLevel"] = self.fuel
        v["batteryVoltage"] = self.wander("batt", 13.8, 0.1) if running else self.wander("batt", 12.6, 0.1)
        v["ADC_OIL"] = v["oilPressure"] * 100
        v["ADC_TEMP"] = v["waterTemperature"] * 8
        v["ADC_SPARE"] = 0
        v["ADC_BATT"] = v["batteryVoltage"] * 50
        mode_bits = {m: b for b, m in RUN_MODES.get(self.model, DEFAULT_RUN_MODES).items()}
        contactors = (1 if mains_up else 0) | (2 if running else 0) | \
                     (4 if mains_up and not gen_load else 0) | (8 if gen_load else 0)
        v.update(LED1=mode_bits[self.mode], LED2=contactors, LED3=0, LED4=0, Blink1=0, Blink2=0,
                 Steady1=mode_bits[self.mode], Steady2=contactors,
                 RELAY1=(1 if running else 0) | (4 if mains_up and not gen_load else 0) | (8 if gen_load else 0),
                 RELAY2=0, RELAY3=0, INPUT1=0, INPUT2=0, INPUT3=0)
        for name in BYTES[14:]:
            v[name] = 0
        if self.fuel < 20:                     # low fuel warning
            v["ALARM1" if self.model == "547" else "WARNING1"] = 0x80
        for name, value in self.seed_values.items():
            if name in v and name != "fuelLevel":
                v[name] = value
        return v

    def measurement_frame(self):
        v = self.values()
        payload = bytearray()
        for name, scale in WORDS:
            payload += max(0, min(0xFFFF, int(round(v[name] / scale)))).to_bytes(2, "little")
        payload += bytes(int(v[name]) & 0xFF for name in BYTES)
        payload += self.clock_bytes()
        assert len(payload) == MEASUREMENT_LEN
        self.frames += 1
        if time.monotonic() < self.next_line:  # one line a second at most
            return frame(1, payload)
        self.next_line = time.monotonic() + 1.0
        self.log("-> %d measurement frame(s), %d on poll: mode %s, mains %.0f/%.0f/%.0f V %.1f Hz, "
                 "gen %.0f V %.1f A, oil %.1f bar, %.0f C, fuel %.0f %%, batt %.1f V, alarms %s, clock %s"
                 % (self.frames, self.polls, self.mode, v["networkVoltagePhaseR"], v["networkVoltagePhaseS"],
                    v["networkVoltagePhaseT"], v["networkFrequency"], v["generatorVoltagePhaseU"],
                    v["generatorCurrentPhaseU"], v["oilPressure"], v["waterTemperature"],
                    v["fuelLevel"], v["batteryVoltage"], payload[86:99].hex(),
                    self.now().strftime("%Y-%m-%d %H:%M:%S")))
        self.frames = self.polls = 0
        return frame(1, payload)


def open_port(path):
    """Opens the pseudo-terminal raw and non-blocking."""
    fd = os.open(path, os.O_RDWR | os.O_NOCTTY | os.O_NONBLOCK)
    tty.setraw(fd)
    attrs = termios.tcgetattr(fd)
    attrs[3] &= ~termios.ECHO
    termios.tcsetattr(fd, termios.TCSANOW, attrs)
    return fd


def write_all(fd, data, log):
    try:
        os.write(fd, data)
    except BlockingIOError:
        log("-> nobody reading, %d bytes dropped" % len(data))


def main(argv=None):
    ap = argparse.ArgumentParser(description="Generator controller stand-in on a serial link.")
    ap.add_argument("--model", default="527", help="controller model, e.g. 307, 507, 527, 547")
    ap.add_argument("--port", required=True, help="pseudo-terminal path of the far end of the link")
    ap.add_argument("--log", help="write the log to this file instead of standard output")
    ap.add_argument("--image", help="memory image file: loaded if it exists, made otherwise; keeps writes")
    ap.add_argument("--site-id", help="site id in image bytes 289..308 (512-byte image)")
    ap.add_argument("--clock-offset", type=float, default=0.0,
                    help="seconds the controller's clock is ahead (negative: behind)")
    ap.add_argument("--set", action="append", default=[], metavar="NAME=VALUE",
                    help="fix a measurement or alarm byte, e.g. WARNING2=1, mains=0 (mains failed)")
    args = ap.parse_args(argv)

    out = open(args.log, "a") if args.log else sys.stdout

    def log(text):
        out.write(time.strftime("%H:%M:%S ") + text + "\n")
        out.flush()

    image = None
    if args.image and os.path.exists(args.image):
        with open(args.image, "rb") as f:
            image = f.read()
    seed_values = {}
    for item in args.set:
        name, _, value = item.partition("=")
        seed_values[name] = float(value)
    ctl = Controller(args.model, site_id=args.site_id, seed_values=seed_values, image=image,
                     clock_offset=args.clock_offset, log=log)
    if args.image:
        def save(img):
            with open(args.image, "wb") as f:
                f.write(img)
        ctl.on_write = save
        if image is None:
            save(ctl.image)
    log("controller %s, %d-byte image, clock %s, run mode %s, on %s"
        % (ctl.model, len(ctl.image), ctl.now().strftime("%Y-%m-%d %H:%M:%S"), ctl.mode, args.port))

    fd = open_port(args.port)
    try:
        while True:
            ready, _, _ = select.select([fd], [], [], 0.05)
            if ready:
                try:
                    data = os.read(fd, 4096)
                except BlockingIOError:
                    data = b""
                if data:
                    reply = ctl.feed(data)
                    if reply:
                        write_all(fd, reply, log)
            due = ctl.tick()
            if due:
                write_all(fd, due, log)
    except KeyboardInterrupt:
        pass
    finally:
        os.close(fd)


if __name__ == "__main__":
    main()
