#!/usr/bin/env python3
"""Stand-in for the electronic compass device (a TNT-type compass on a serial port).

It makes a pty, links it as /dev/ttyS<n> (the program's port n) and speaks the wire protocol of
CompassLib's CNmea (002_Compass/src/CNmea.cs): it keeps a 64 KiB parameter memory
addressed by the table the library ships (002_Compass/src/compassDataAdr.csv), answers the ID query and
parameter reads/writes, streams HDG HDT XDR HTM CCD NCD RCD BIN BNR at the rates set, answers sentence
queries, resets, runs onboard calibration (CAL) and streams CCD at the calibration rate, keeps the
offsets written to it, streams IMU packets in IMU mode, can sit behind a simulated FreeWave radio, and
can feed GPS sentences on a second pty. All values come from a simulated unit that turns and tilts.
Python 3 standard library only. Mono needs libptyshim.so (ptyshim.c) in LD_PRELOAD to open the pty.
"""
import argparse, math, os, re, select, signal, struct, sys, time, tty

HERE = os.path.dirname(os.path.abspath(__file__))
TABLE = os.path.join(HERE, '..', '..', '002_Compass', 'src', 'compassDataAdr.csv')
RATES = [0, 1, 2, 3, 6, 12, 20, 30, 60, 120, 180, 300, 413, 600, 825, 1200, 206, 118, 59, 31, 15, 8, 4, 2, 1, 1650, 2400]
KINDS = {  # name, firmware rev, features, flags set at start
    'plain': ('TNT1501', 730, '', []),
    'gyro': ('TNT1600', 730, 'Spd 250',
             ['ID_fGyrosInstalled', 'ID_fAccelInstalled', 'ID_fEnableGyros', 'ID_fIsGyro250']),
    'av': ('TNT4000', 730, 'Spd 250 Inc 60',
           ['ID_fGyrosInstalled', 'ID_fAccelInstalled', 'ID_fEnableGyros', 'ID_fIsGyro250', 'ID_fIsRange60',
            'ID_fGyroPRinstalled', 'ID_fGyroZinstalled', 'ID_fBubbleInstalled', 'ID_f3DaccelInstalled',
            'ID_fEnablePR_Gyros', 'ID_fEnableZ_Gyro']),
}
DEFAULTS = {'ID_fRunStop': 1, 'ID_fDecimalHex': 1, 'ID_fAnglesInDegrees': 1, 'ID_fEnableMagZ': 1, 'ID_NotIMUmode': 1,
            'ID_cHTMrate': 8, 'ID_cCalCCDRate': 13, 'ID_cXDRcontentFlags': 31, 'ID_cBinFlags': 128, 'ID_cBNRflags': 128,
            'ID_cBaudIndex': 4, 'ID_cBaudIndexJ2': 4, 'ID_cTiltTC': 3, 'ID_cMagTC': 3, 'ID_wTiltHigh': 500, 'ID_wTiltMax': 800, 'ID_wMagAlarmLim': 100,
            'ID_cOnBoardSampleCount': 5, 'ID_wAxisOrient': 0x421, 'ID_wShakeMult': 16384,
            'ID_wUsrXgain': 16384, 'ID_wUsrYgain': 16384, 'ID_wUsrZgain': 16384, 'ID_wInputMilliVoltGain': 1000, 'ID_wAmbientRef': 250}
SENTENCES = ['HDG', 'HDT', 'XDR', 'HTM', 'CCD', 'NCD', 'RCD', 'BIN', 'BNR']
FIELD = 5000.0          # total field in mag counts
DIP = 60.0              # dip angle, degrees
HARD_IRON = (180.0, -120.0, 90.0)   # the unit's own magnetic error, removed by the offsets written to it


def cks(body):
    c = 0
    for b in body:
        c ^= b
    return b'%02X' % c


def frame(start, body):
    body = body.encode() if isinstance(body, str) else body
    return start + body + b'*' + cks(body) + b'\r\n'


def s16(v):
    v = int(round(v)) & 0xFFFF
    return v - 0x10000 if v & 0x8000 else v


class Pty:
    """A pty master whose slave is linked as /dev/ttyS<n>; removed on exit."""
    def __init__(self, n):
        self.link = '/dev/ttyS%d' % n
        self.master, slave = os.openpty()
        self.name = os.ttyname(slave)
        tty.setraw(slave)
        os.close(slave)
        os.set_blocking(self.master, False)
        if os.path.lexists(self.link):
            if not os.path.islink(self.link):
                sys.exit('%s exists and is not a link; pick another port number' % self.link)
            os.unlink(self.link)
        os.symlink(self.name, self.link)

    def connected(self):
        ev = select.poll()
        ev.register(self.master, select.POLLIN)
        return not any(e & select.POLLHUP for _, e in ev.poll(0))

    def read(self):
        try:
            return os.read(self.master, 4096)
        except OSError:
            return b''

    def write(self, data):
        if data and self.connected():
            try:
                os.write(self.master, data)
            except OSError:
                pass

    def close(self):
        if os.path.islink(self.link) and os.readlink(self.link) == self.name:
            os.unlink(self.link)
        os.close(self.master)


class Unit:
    """The compass: parameter memory, motion, sentences and command handling."""
    def __init__(self, args):
        self.args = args
        self.name, self.rev, self.features, kind_flags = KINDS[args.kind]
        self.name = args.name or self.name
        self.tan45 = 8192.0 if 'Inc 60' in self.features else 32768.0
        self.mem = bytearray(65536)
        self.ids = {}
        for line in open(args.table):
            if line.strip() and not line.startswith('#'):
                f = line.strip().split(',')
                self.ids[f[0]] = (f[1], int(f[2]), int(f[3]) if len(f) > 3 else 0)
        for k, v in DEFAULTS.items():
            self.put(k, v)
        for k in kind_flags:
            self.put(k, 1)
        self.put('ID_wUnitSerialNum', args.serial)
        for kv in args.set:
            k, v = kv.split('=')
            self.put(k, int(v, 0))
        self.t0 = time.monotonic()
        self.due = {}
        self.flags = 0
        self.last_err = 0.0
        self.quiet_until = 0.0
        self.reset_at = None
        self.imu_due = 0.0
        self.imu_count = 0
        self.obc = None          # onboard calibration in progress: dict
        self.raise_flag(64)      # power-on reset report

    # ---- parameter memory ----
    def mget(self, t, a, bit=0):
        if t == 'F':
            return (self.mem[a] >> bit) & 1
        if t in 'BC':
            return self.mem[a]
        return s16(self.mem[a] | (self.mem[(a + 1) & 0xFFFF] << 8))

    def mset(self, t, a, v, bit=0):
        if t == 'F':
            self.mem[a] = (self.mem[a] & ~(1 << bit)) | ((v & 1) << bit)
        elif t in 'BC':
            self.mem[a] = v & 0xFF
        else:
            self.mem[a] = v & 0xFF
            self.mem[(a + 1) & 0xFFFF] = (v >> 8) & 0xFF

    def get(self, name):
        t, a, b = self.ids[name]
        return self.mget(t, a, b)

    def put(self, name, v):
        t, a, b = self.ids[name]
        self.mset(t, a, v, b)

    # ---- motion and sensors ----
    def now(self):
        t = time.monotonic() - self.t0
        hdg = (self.args.heading + self.args.turn * t) % 360.0
        pitch = self.args.pitch0 + self.args.pitch * math.sin(2 * math.pi * t / 17.0)
        roll = self.args.roll0 + self.args.roll * math.sin(2 * math.pi * t / 11.0)
        rates = (self.args.pitch * 2 * math.pi / 17.0 * math.cos(2 * math.pi * t / 17.0),
                 self.args.roll * 2 * math.pi / 11.0 * math.cos(2 * math.pi * t / 11.0), self.args.turn)
        return t, hdg, pitch, roll, rates

    def sense(self):
        """Everything a sentence may report, computed from the unit's attitude and its parameters."""
        t, psi, th, ph, rates = self.now()
        cp, sp = math.cos(math.radians(psi)), math.sin(math.radians(psi))
        ct, st = math.cos(math.radians(th)), math.sin(math.radians(th))
        cf, sf = math.cos(math.radians(ph)), math.sin(math.radians(ph))
        bn = (FIELD * math.cos(math.radians(DIP)), 0.0, FIELD * math.sin(math.radians(DIP)))
        # navigation (N, E, down) to body: roll(pitch(yaw(v)))
        x1, y1, z1 = cp * bn[0] + sp * bn[1], -sp * bn[0] + cp * bn[1], bn[2]
        x2, y2, z2 = ct * x1 - st * z1, y1, st * x1 + ct * z1
        body = (x2, cf * y2 + sf * z2, -sf * y2 + cf * z2)
        raw = [body[i] + HARD_IRON[i] for i in range(3)]
        offs = [self.get('ID_wMagXoffset'), self.get('ID_wMagYoffset'), self.get('ID_wMagZoffset')]
        mag = [raw[i] - offs[i] for i in range(3)]
        # level the measured field with the measured tilt, then heading = atan2(-east, north)
        yl = cf * mag[1] - sf * mag[2]
        zl = sf * mag[1] + cf * mag[2]
        xl = ct * mag[0] + st * zl
        zv = -st * mag[0] + ct * zl
        mhdg = math.degrees(math.atan2(-yl, xl)) % 360.0
        dev = self.get('ID_wDeviation') / 10.0
        var = self.get('ID_wVariation') / 10.0
        magh = math.hypot(xl, yl)
        grav = (-st, ct * sf, ct * cf)
        temp = 23.5 + 1.5 * math.sin(t / 300.0)
        tilt_max = self.get('ID_wTiltMax') / 10.0
        po, ro = th + self.deg(self.get('ID_wPitchOffset')), ph + self.deg(self.get('ID_wRollOffset'))
        return dict(t=t, hdg=(mhdg + dev) % 360.0, rawhdg=mhdg, dev=dev, var=var, pitch=po, roll=ro,
                    dip=math.degrees(math.atan2(zv, magh)), magh=magh, mag=mag, raw=raw, body=body,
                    total=math.sqrt(sum(m * m for m in mag)), grav=grav, rates=rates, temp=temp,
                    tanP=max(-32768.0, min(32767.0, -math.tan(math.radians(po)) / math.cos(math.radians(ro)) * self.tan45)),
                    tanR=max(-32768.0, min(32767.0, math.tan(math.radians(ro)) * self.tan45)),
                    nohdg=max(abs(th), abs(ph)) > tilt_max > 0)

    def deg(self, v):
        """Degrees of an angle parameter held in the unit's angle units (the pitch and roll offsets)."""
        if self.get('ID_fAnglesInDegrees'):
            return v / 10.0
        if self.get('ID_fAnglesInMils'):
            return v * 360.0 / 6400
        if self.get('ID_fAnglesInMilliRad'):
            return math.degrees(v / 1000.0)
        return v * 360.0 / 65536

    def ang(self, deg, heading=False):
        """An angle in the unit's angle units, as the sentences send it."""
        if self.get('ID_fAnglesInDegrees'):
            return str(int(round(deg * 10)))
        if self.get('ID_fAnglesInMils'):
            return str(int(round(deg * 6400 / 360)))
        if self.get('ID_fAnglesInMilliRad'):
            return str(int(round(math.radians(deg) * 1000)))
        c = int(round(deg * 65536 / 360))
        return str(c & 0xFFFF if heading else c)

    def status(self, v, high, maximum):
        if self.calibrating():
            return 'C'
        a = abs(v)
        if maximum and a >= maximum:
            return 'P' if v > 0 else 'L'
        if high and a >= high:
            return 'O' if v > 0 else 'M'
        return 'N'

    def calibrating(self):
        return self.obc is not None or self.get('ID_fCalibrateMode') or self.get('ID_fGyroCalibrateMode')

    # ---- sentences ----
    def sentence(self, kind, s=None):
        s = s or self.sense()
        h = '' if s['nohdg'] else None
        a = self.ang
        if kind == 'HDG':
            return frame(b'$', 'HCHDG,%s,%s,%s,%s,%s' % (a(s['rawhdg'], True) if h is None else h, a(abs(s['dev'])),
                         'E' if s['dev'] >= 0 else 'W', a(abs(s['var'])), 'E' if s['var'] >= 0 else 'W'))
        if kind == 'HDT':
            return frame(b'$', 'HCHDT,%s,T' % (a((s['hdg'] + s['var']) % 360, True) if h is None else h))
        if kind == 'XDR':
            q, fl = [], self.get('ID_cXDRcontentFlags')
            for bit, part in ((1, 'A,%s,D,PITCH' % a(s['pitch'])), (2, 'A,%s,D,ROLL' % a(s['roll'])),
                              (4, 'G,%d,,MAGX' % round(s['mag'][0])), (8, 'G,%d,,MAGY' % round(s['mag'][1])),
                              (16, 'G,%d,,MAGZ' % round(s['mag'][2]))):
                if fl & bit:
                    q.append(part)
            return frame(b'$', 'HCXDR,' + ','.join(q))
        if kind == 'HTM':
            hi, mx = self.get('ID_wTiltHigh') / 10.0, self.get('ID_wTiltMax') / 10.0
            lim = self.get('ID_wMagAlarmLim')
            hs = 'C' if self.calibrating() else ('M' if lim and abs(s['total'] - FIELD) > 10 * lim else 'N')
            return frame(b'$', 'PTNTHTM,%s,%s,%s,%s,%s,%s,%s,%d' % (
                a(s['hdg'], True) if h is None else h, hs, a(s['pitch']), self.status(s['pitch'], hi, mx),
                a(s['roll']), self.status(s['roll'], hi, mx), a(s['dip']), round(s['magh'])))
        if kind == 'CCD':
            m = s['mag']
            return frame(b'$', 'PTNTCCD,%d,%d,%d,%d,%d,%d,%s' % (round(s['tanP']), round(s['tanR']), round(m[0]),
                         round(m[1]), round(m[2]), round(s['total']), a(s['hdg'], True) if h is None else h))
        if kind == 'NCD':
            v = math.radians(s['var'])
            return frame(b'$', 'PTNTNCD,%d,%d,%d,%d,%d,%d,%s' % (
                round(s['tanP']), round(s['tanR']), round(s['magh'] * math.cos(v)), round(s['magh'] * math.sin(v)),
                round(s['magh']), round(s['magh'] * math.tan(math.radians(s['dip']))),
                a(s['hdg'], True) if h is None else h))
        if kind == 'RCD':
            return frame(b'$', 'PTNTRCD,' + ','.join('%d' % round(x) for x in self.tilt_raw(s)[:4] + [
                s['raw'][0] * 4, s['raw'][1] * 4, s['raw'][2] * 4, 30000 + s['raw'][0] / 8,
                30000 + s['raw'][1] / 8, 30000 + s['raw'][2] / 8]))
        if kind == 'BIN':
            return self.binary(b'PTNTBIN,', self.get('ID_cBinFlags'), self.bin_groups(s))
        if kind == 'BNR':
            return self.binary(b'PTNTBNR,', self.get('ID_cBNRflags'), self.bnr_groups(s))
        return b''

    def tilt_raw(self, s):
        sp, sr = math.sin(math.radians(s['pitch'])), math.sin(math.radians(s['roll']))
        ref = 20000 + 20 * math.sin(s['t'])
        return [20000 + 12000 * sp, 20000 - 12000 * sp, 20000 + 12000 * sr, 20000 - 12000 * sr, ref, ref, ref, ref]

    def binary(self, head, flags, groups):
        payload = b''
        for bit in (1, 2, 4, 8, 16, 32, 64, 128):
            if flags & bit and bit in groups:
                payload += b''.join(struct.pack('<H', int(round(w)) & 0xFFFF) for w in groups[bit])
        body = head + bytes([flags & 0xFF, len(payload) & 0xFF]) + payload
        return b'$' + body + b'*' + cks(body) + b'\r\n'

    def counts(self, deg):
        return deg * 65536.0 / 360.0

    def bin_groups(self, s):
        g, m, r, rt = s['grav'], s['mag'], s['raw'], s['rates']
        acc = [8192 * x for x in g]
        return {2: self.tilt_raw(s),
                4: [r[0] * 4, r[1] * 4, r[2] * 4, 30000 + r[0] / 8, 30000 + r[1] / 8, 30000 + r[2] / 8, 5000],
                8: [acc[0], acc[1], acc[0], acc[1], 25000, 25000, 2000 + 10 * s['temp'], 2000 + 10 * s['temp']],
                16: [20000 + 100 * rt[0], 20000 + 100 * rt[1], 25000, 25000, 2000 + 10 * s['temp'], 2000 + 10 * s['temp']],
                32: [s['tanP'], s['tanR'], 100 * rt[0], 100 * rt[1], acc[0], acc[1], acc[2], 5000],
                64: [s['tanP'], s['tanR'], m[0], m[1], m[2], s['magh'], 0, s['magh'] * math.tan(math.radians(s['dip']))],
                128: [self.counts(s['hdg']), self.counts(s['pitch']), self.counts(s['roll']), self.counts(s['dip']),
                      s['magh'], 1000 * math.sqrt(sum(x * x for x in g)), 12000, 10 * s['temp']]}

    def bnr_groups(self, s):
        g, m, r, rt, c = s['grav'], s['mag'], s['raw'], s['rates'], self.counts
        acc = [8192 * x for x in g]
        gyro = [100 * x for x in rt]
        bub = [1000 * math.sin(math.radians(s['pitch'])), 1000 * math.sin(math.radians(s['roll']))]
        gt = 2000 + 10 * s['temp']
        return {1: [bub[0], acc[0], gyro[0], gyro[0], c(s['pitch']), bub[1], acc[1], gyro[1], gyro[1], c(s['roll']),
                    c(s['roll']), 0, acc[2], 0, gyro[2], c(s['hdg']), 0],
                2: [20000 + gyro[0], 20000 + gyro[1], 20000 + gyro[2], gt, gt, gt, gyro[0], gyro[1], gyro[2], 5000],
                4: self.tilt_raw(s) + [5000, 100, 20000 + acc[0], 20000 + acc[1], 20000 + acc[2], gt] + acc,
                8: [r[0] * 4, r[1] * 4, r[2] * 4, 30000 + r[0] / 8, 30000 + r[1] / 8, 30000 + r[2] / 8, 5000],
                16: acc + gyro + [c(s['pitch']), c(s['roll']), c(s['hdg'])] + bub,
                32: [m[0], m[1], m[2], s['magh'], 0, s['magh'] * math.tan(math.radians(s['dip'])),
                     c(s['pitch']), c(s['roll']), c(s['hdg'])],
                64: acc + [m[0], m[1], m[2]] + gyro + bub,
                128: [c(s['hdg']), c(s['pitch']), c(s['roll']), c(math.degrees(math.acos(max(-1, min(1, g[2]))))),
                      c(s['dip']), s['magh'], s['total'], 1000 * math.sqrt(sum(x * x for x in g)), 12000,
                      100 * s['temp'], gyro[0], gyro[1], gyro[2]]}

    def imu_packet(self, s):
        self.imu_count = (self.imu_count + 1) & 0xFFFF
        vals = [1000 * x for x in s['grav']] + [2 * x for x in s['mag']] + [100 * x for x in s['rates']] + [100 * s['temp']]
        body = bytes([26]) + struct.pack('<H', self.imu_count) + b''.join(struct.pack('<h', s16(v)) for v in vals)
        return b'\xA5\x5A' + body + bytes([sum(body) & 0xFF])

    def etilt_status(self):
        """eTilt status flags the host reads as @F23.2? (data), .3 (settled), .4 (timed out): byte 0x23."""
        data = self.get('ID_fBubbleInstalled') and self.get('ID_fUseBubbleForTilt')
        settled = data and max(abs(r) for r in self.now()[4][:2]) < 2.0
        self.mem[0x23] = (self.mem[0x23] & ~0x1C) | (4 if data else 0) | (8 if settled else 0)

    # ---- serial flags and reset ----
    def raise_flag(self, bit):
        self.flags |= bit

    def pending_err(self, now):
        if self.flags and now >= self.quiet_until and now - self.last_err >= 0.2:
            f, self.flags, self.last_err = self.flags, 0, now
            return frame(b'$', 'PTNTERR,%d' % f)
        return b''

    # ---- commands ----
    def command(self, line):
        """One host line (without CR LF). Returns the reply bytes."""
        if '*' in line:
            line, _, c = line.partition('*')
            if cks(line[1:].encode()) != c.strip().upper().encode():
                self.raise_flag(8)
                return b''
        if line.startswith('$'):
            m = re.match(r'\$TNHCQ,(\w{3})$', line)
            if m and m.group(1) in SENTENCES:
                return self.sentence(m.group(1))
            if not line.startswith('$GP'):
                self.raise_flag(16)
            return b''
        body = line[1:]
        if body == 'X?':
            return frame(b'@', '%s,%d,%s,%s' % (self.name, self.rev, 'SIM-%s' % self.args.kind, self.features))
        m = re.match(r'([FBCWIP])([0-9A-Fa-f]+)(?:\.(\d+))?([HT]?)([?=])(.*)$', body)
        if not m:
            self.raise_flag(16)
            return self.err(1)
        t, a, bit, cmd_radix, op, rest = m.groups()
        a = int(a, 16)
        bit = int(bit) if bit is not None else 0
        if a > 0xFFFF:
            return self.err(3)
        if bit > 7 or (t == 'F') != (m.group(3) is not None):
            return self.err(7)
        size = {'F': 1, 'B': 1, 'C': 1}.get(t, 2)
        if op == '?':
            r = re.match(r'(\d*)([HT]?)$', rest)
            if not r:
                return self.err(6)
            n = int(r.group(1) or '1', 16 if cmd_radix == 'H' else 10)
            if n > 20:
                return self.err(2)
            if n < 1:
                return self.err(8)
            radix = r.group(2) or (cmd_radix if not r.group(1) else '') or ('T' if self.get('ID_fDecimalHex') else 'H')
            vals = [self.fmt(t, self.mget(t, (a + i * size) & 0xFFFF, bit), radix) for i in range(n)]
            return frame(b'@', ','.join(vals))
        items = rest.split(',')
        if len(items) > 20:
            return self.err(2)
        try:
            vals = [int(v, 16) if t == 'P' else int(v) for v in items]
        except ValueError:
            return self.err(9)
        lo, hi = {'F': (0, 1), 'B': (0, 255), 'C': (0, 255), 'P': (0, 0xFFFF)}.get(t, (-32768, 65535))
        if any(v < lo or v > hi for v in vals):
            return self.err(9)
        for i, v in enumerate(vals):
            self.mset(t, (a + i * size) & 0xFFFF, v, bit)
        self.after_write(t, a, bit)
        return frame(b'@', '!00')

    def err(self, n):
        return frame(b'@', '!%02d' % n)

    def fmt(self, t, v, radix):
        if t == 'F':
            return str(v)
        if t == 'P':
            return '%04X' % (v & 0xFFFF)
        return str(v) if radix == 'T' else '%X' % (v & 0xFFFF)

    def is_id(self, name, t, a, bit):
        ty, ad, b = self.ids[name]
        return ad == a and (ty != 'F' or t != 'F' or b == bit)

    def after_write(self, t, a, bit):
        now = time.monotonic()
        if self.is_id('ID_fForceReset', t, a, bit) and self.get('ID_fForceReset'):
            self.reset_at = now + 0.05
        if self.is_id('ID_fOnBoardMagCal', t, a, bit):
            if self.get('ID_fOnBoardMagCal') and self.obc is None:
                self.obc = dict(samples=[], ticks=0, last=None, due=now, status='R')
            elif not self.get('ID_fOnBoardMagCal'):
                self.obc = None
        if self.is_id('ID_fGyroCalibrateMode', t, a, bit) and self.get('ID_fOnBoardMagCal'):
            # in onboard mode the calibrate-mode flag starts (1) or cancels (0) a calibration run
            self.obc = dict(samples=[], ticks=0, last=None, due=now, status='R') if self.get(
                'ID_fGyroCalibrateMode') else None
        if self.is_id('ID_fOnBoardTriggerSample', t, a, bit) and self.get('ID_fOnBoardTriggerSample'):
            self.put('ID_fOnBoardTriggerSample', 0)
            if self.obc is not None:
                self.obc['trigger'] = True
        if self.is_id('ID_fOnBoardFinishNow', t, a, bit) and self.get('ID_fOnBoardFinishNow'):
            self.put('ID_fOnBoardFinishNow', 0)
            if self.obc is not None:
                self.obc['finish'] = True

    def do_reset(self, now):
        self.reset_at = None
        self.put('ID_fForceReset', 0)
        self.obc = None
        self.put('ID_fOnBoardMagCal', 0)
        self.due = {}
        self.quiet_until = now + 0.3
        self.raise_flag(128)

    # ---- onboard calibration ----
    def onboard(self, now):
        o = self.obc
        period = self.period('ID_cCalCCDRate') or 0.5
        if now < o['due']:
            return b''
        o['due'] = now + period
        s = self.sense()
        m, quiet = s['mag'], self.get('ID_fOnBoardNoCALmsg')
        if o.pop('finish', False):
            self.obc = None
            self.put('ID_fGyroCalibrateMode', 0)
            return self.cal_result(s, o['samples'])
        status = o.pop('status', None)
        if status is None:
            if not self.get('ID_fGyroCalibrateMode'):
                return b''      # onboard mode on, but no calibration started: nothing to sample
            take = False
            if self.get('ID_fOnBoardIsMultiStep'):
                take = o.pop('trigger', False)
            elif self.get('ID_fOnBoardIsTimed'):
                o['ticks'] += 1
                take = o['ticks'] >= max(1, self.get('ID_cOnBoardSampleCount'))
            else:
                take = o['last'] is None or abs((s['hdg'] - o['last'] + 180) % 360 - 180) >= 3
            if not take:
                return b''
            if not 1024 <= s['total'] <= 16639:
                status = 'M'
            elif s['nohdg']:
                status = 'T'
            else:
                o['ticks'], o['last'] = 0, s['hdg']
                o['samples'].append(list(m))
                status = 'C'
        if quiet:
            return b''
        return frame(b'$', 'PTNTCAL,%d,%d,%d,%d,%d,%s,%d,%s' % (round(s['tanP']), round(s['tanR']), round(m[0]),
                     round(m[1]), round(m[2]), self.ang(s['hdg'], True), len(o['samples']), status))

    def cal_result(self, s, samples):
        var = self.get('ID_wVariation')
        n = len(samples)
        if n < 6:
            return frame(b'$', 'PTNTCAL,%d,%d,0,0,0,%s,%d,F' % (var, var, self.ang(s['hdg'], True), n))
        lo = [min(p[i] for p in samples) for i in range(3)]
        hi = [max(p[i] for p in samples) for i in range(3)]
        rng = [hi[i] - lo[i] for i in range(3)]
        horiz = [math.hypot(p[0], p[1]) for p in samples]
        if rng[0] < 500 or rng[1] < 500:
            return frame(b'$', 'PTNTCAL,%d,%d,%d,%d,%d,%s,%d,L' % (max(horiz), min(horiz), rng[0], rng[1], rng[2],
                         self.ang(s['hdg'], True), n))
        delta = [round(c) for c in sphere_centre(samples)]
        if not self.get('ID_fOnBoardIs3D'):
            delta[2] = 0
        if self.get('ID_fOnBoardAutoApply'):
            for i, k in enumerate(('ID_wMagXoffset', 'ID_wMagYoffset', 'ID_wMagZoffset')):
                self.put(k, self.get(k) + delta[i])
            status = 'S'
        else:
            status = 'N' if max(abs(d) for d in delta) > 5 else 'O'
        return frame(b'$', 'PTNTCAL,%d,%d,%d,%d,%d,%s,%d,%s' % (var, var, delta[0], delta[1], delta[2],
                     self.ang(s['hdg'], True), n, status))

    # ---- streaming ----
    def period(self, rate_id):
        i = self.get(rate_id)
        return 60.0 / RATES[i] if 0 < i < len(RATES) and RATES[i] > 0 else 0.0

    def tick(self, now):
        out = b''
        if self.reset_at and now >= self.reset_at:
            self.do_reset(now)
        if now < self.quiet_until:
            return b''
        self.etilt_status()
        out += self.pending_err(now)
        if not self.get('ID_NotIMUmode'):
            if now >= self.imu_due:
                self.imu_due = now + 0.05
                out += self.imu_packet(self.sense())
            return out
        if self.obc is not None:
            out += self.onboard(now)
        if not self.get('ID_fRunStop'):
            return out
        cal = self.get('ID_fCalibrateMode') or self.get('ID_fGyroCalibrateMode')
        s = None
        for k in SENTENCES:
            p = self.period('ID_cCalCCDRate' if (k == 'CCD' and cal) else 'ID_c%srate' % k)
            if not p:
                self.due.pop(k, None)
                continue
            d = self.due.setdefault(k, now)
            if now >= d:
                self.due[k] = d + p if now - d < p else now + p
                s = s or self.sense()
                out += self.sentence(k, s)
        return out

    def next_due(self, now):
        ds = list(self.due.values()) + [now + 0.05]
        return max(0.0, min(ds) - now)


def sphere_centre(points):
    """Least-squares centre of the sphere through the samples: |p|^2 = 2 p.c + k, by the normal equations."""
    n = [[0.0] * 5 for _ in range(4)]
    for x, y, z in points:
        row = [2 * x, 2 * y, 2 * z, 1.0, x * x + y * y + z * z]
        for i in range(4):
            for j in range(5):
                n[i][j] += row[i] * row[j]
    for c in range(4):
        p = max(range(c, 4), key=lambda r: abs(n[r][c]))
        n[c], n[p] = n[p], n[c]
        for r in range(4):
            if r != c and n[c][c]:
                f = n[r][c] / n[c][c]
                n[r] = [a - f * b for a, b in zip(n[r], n[c])]
    return [n[i][4] / n[i][i] if n[i][i] else 0.0 for i in range(3)]


class Radio:
    """FreeWave radio in front of the compass: answers Ctrl-C and 'talk att', then passes bytes through."""
    def __init__(self):
        self.connected = False
        self.buf = b''

    def feed(self, data):
        """Returns (bytes for the compass, reply to the host)."""
        if self.connected and b'\x03' not in data:
            return data, b''
        out, reply = b'', b''
        for b in data:
            c = bytes([b])
            if c == b'\x03':
                self.connected, self.buf = False, b''
                reply += b'\r\n>'
            elif self.connected:
                out += c
            else:
                self.buf += c
                if c in b'\r\n\x00' and self.buf.strip(b'\r\n\x00').lower() == b'talk att':
                    self.connected, self.buf = True, b''
                    reply += b'\r\nCONNECT\r\n'
                elif c in b'\r\n\x00':
                    self.buf = b''
        return out, reply


def gps_sentence(unit):
    s = unit.sense()
    t = time.gmtime()
    lat, lon = unit.args.lat, unit.args.lon
    return frame(b'$', 'GPRMC,%s.00,A,%02d%07.4f,%s,%03d%07.4f,%s,0.0,%.1f,%s,,' % (
        time.strftime('%H%M%S', t), int(abs(lat)), (abs(lat) % 1) * 60, 'N' if lat >= 0 else 'S',
        int(abs(lon)), (abs(lon) % 1) * 60, 'E' if lon >= 0 else 'W', (s['hdg'] + s['var']) % 360,
        time.strftime('%d%m%y', t)))


def main():
    ap = argparse.ArgumentParser(description='Simulated compass on /dev/ttyS<port>.')
    ap.add_argument('--port', type=int, default=9, help='link the pty as /dev/ttyS<port> (default 9)')
    ap.add_argument('--kind', choices=sorted(KINDS), default='plain', help='plain, gyro (BIN) or av (BNR, IMU)')
    ap.add_argument('--gps', type=int, help='also feed $GPRMC at 1 Hz on /dev/ttyS<GPS>')
    ap.add_argument('--radio', action='store_true', help='sit behind a FreeWave radio (Ctrl-C, "talk att")')
    ap.add_argument('--table', default=TABLE, help='parameter address table (compassDataAdr.csv)')
    ap.add_argument('--name', help='compass name in the ID reply (default from --kind)')
    ap.add_argument('--serial', type=int, default=12345, help='serial number parameter')
    ap.add_argument('--heading', type=float, default=0.0, help='heading at start, degrees')
    ap.add_argument('--turn', type=float, default=6.0, help='turn rate, degrees per second')
    ap.add_argument('--pitch', type=float, default=8.0, help='pitch swing amplitude, degrees')
    ap.add_argument('--roll', type=float, default=12.0, help='roll swing amplitude, degrees')
    ap.add_argument('--pitch0', type=float, default=0.0, help='mean pitch (fixed tilt of the unit), degrees')
    ap.add_argument('--roll0', type=float, default=0.0, help='mean roll (fixed tilt of the unit), degrees')
    ap.add_argument('--lat', type=float, default=44.5)
    ap.add_argument('--lon', type=float, default=-69.1)
    ap.add_argument('--set', action='append', default=[], metavar='ID=VALUE', help='start value of a parameter')
    ap.add_argument('-v', '--verbose', action='store_true', help='print traffic on stderr')
    args = ap.parse_args()

    unit = Unit(args)
    ports = [Pty(args.port)]
    if args.gps is not None:
        ports.append(Pty(args.gps))
    radio = Radio() if args.radio else None
    signal.signal(signal.SIGTERM, lambda *a: sys.exit(0))
    signal.signal(signal.SIGHUP, lambda *a: unit.raise_flag(64))
    signal.signal(signal.SIGUSR1, lambda *a: ports[0].write(unit.sentence('HTM')[:-4] + b'ZZ\r\n'))
    signal.signal(signal.SIGUSR2, lambda *a: ports[-1].write(gps_sentence(unit)[:-4] + b'ZZ\r\n'))
    print('compass %s (%s) on %s -> %s%s' % (unit.name, args.kind, ports[0].link, ports[0].name,
          ', GPS on %s' % ports[1].link if len(ports) > 1 else ''), file=sys.stderr, flush=True)
    line, gps_due = b'', 0.0
    try:
        while True:
            now = time.monotonic()
            r, _, _ = select.select([ports[0].master], [], [], min(unit.next_due(now), 0.05))
            if r:
                data = ports[0].read()
                if not data:
                    time.sleep(0.05)
                if radio:
                    data, reply = radio.feed(data)
                    ports[0].write(reply)
                    if args.verbose and reply:
                        print('radio >> %r' % reply, file=sys.stderr, flush=True)
                for b in data:
                    if b in (10, 13):
                        if line:
                            text = line.decode('latin-1')
                            reply = unit.command(text) if text[:1] in '@$' else b''
                            if args.verbose:
                                print('<< %s\n>> %r' % (text, reply), file=sys.stderr, flush=True)
                            ports[0].write(reply)
                        line = b''
                    elif b in (0, 3):
                        line = b''
                    elif b in (36, 64):
                        line = bytes([b])
                    elif line:
                        line += bytes([b])
            now = time.monotonic()
            out = unit.tick(now)
            ports[0].write(out if not radio or radio.connected else b'')
            if len(ports) > 1 and now >= gps_due:
                gps_due = now + 1.0
                ports[1].write(gps_sentence(unit))
    except (KeyboardInterrupt, SystemExit):
        pass
    finally:
        for p in ports:
            p.close()


if __name__ == '__main__':
    main()
