"""Stand-in for the ftrobopy library on a TXT controller, for ftPhotometer.

A small simulated photometer, all state in the ftTXT object, positions in encoder steps: motor M1
(O1 away from the end switch, O2 back towards it) moves a carrier between the end switch on I1
(step 0) and the end of its track; the light sensor on I2 reads while the laser on O3 is on, at
cuvette position 1 or 2 the number in the file holder1 or holder2 in this user's home.
"""
import os
import shutil
import socket
import time

HOME = os.path.expanduser('~')
PICTURE = '/opt/knobloch/ftrobopy/PICTURES/txtimg.jpg'
BLANK_FRAME = os.path.join(HOME, 'txtimg.jpg')
STEPS_PER_SECOND = 400.0      # at PWM 512
TRACK_END = 800
CUVETTES = ((200, 'holder1', 900), (500, 'holder2', 600))
CUVETTE_WIDTH = 5             # steps either side of a position that still read its cuvette
OPEN_BEAM = 1000              # sensor value with the laser on and no cuvette in the beam
VERSION_NUMBER = 0x04060600


def version():
    return '1.0'


def _number_file(name, default):
    path = os.path.join(HOME, name)
    if not os.path.exists(path):
        return default
    with open(path) as f:
        return int(f.read().strip())


class ftTXT:
    def __init__(self, host='127.0.0.1', port=65000):
        self._host = host
        self._port = port
        self._online = False
        self._camera_online = False
        self._config = None
        self._config_updates = 0
        self._pwm = [0] * 8
        self._position = 300.0    # the carrier starts away from the switch
        self._distance = 0        # M1 stops after this many steps since setMotorDistance; 0: no limit
        self._moved = 0.0
        self._counter = 0.0
        self._motor_cmd_id = [0] * 4
        self._counter_cmd_id = [0] * 4
        self._sync_master = [0] * 4
        self._sound_index = 0
        self._sound_repeat = 0
        self._sound_cmd_id = 0
        self._last = time.monotonic()

    def _move(self):
        now = time.monotonic()
        step = STEPS_PER_SECOND * (self._pwm[0] - self._pwm[1]) / 512.0 * (now - self._last)
        self._last = now
        if self._distance:
            room = max(self._distance - self._moved, 0.0)
            step = max(-room, min(room, step))
        target = min(max(self._position + step, 0.0), TRACK_END)
        moved = abs(target - self._position)
        self._position = target
        self._moved += moved
        self._counter += moved

    def _sensor(self):
        if self._pwm[2] == 0:
            return 0
        for position, name, default in CUVETTES:
            if abs(self._position - position) <= CUVETTE_WIDTH:
                return _number_file(name, default)
        return OPEN_BEAM

    def startOnline(self):
        self._online = True

    def stopOnline(self):
        self._online = False

    def isOnline(self):
        return self._online

    def setConfig(self, M, I):
        self._config = (list(M), list(I))

    def updateConfig(self):
        self._config_updates += 1

    def setPwm(self, idx, value):
        self._move()
        self._pwm[idx] = value

    def StopAll(self):
        self._move()
        self._pwm = [0] * 8

    def setMotorDistance(self, idx, steps):
        if idx == 0:
            self._move()
            self._distance = steps
            self._moved = 0.0

    def incrMotorCmdId(self, idx):
        self._motor_cmd_id[idx] += 1

    def setMotorSyncMaster(self, idx, master):
        self._sync_master[idx] = master

    def incrCounterCmdId(self, idx):
        self._move()
        self._counter_cmd_id[idx] += 1
        if idx == 0:
            self._counter = 0.0

    def getCurrentInput(self, idx=None):
        self._move()
        inputs = (1 if self._position <= 0 else 0, self._sensor(), 0, 0, 0, 0, 0, 0)
        return inputs if idx is None else inputs[idx]

    def getCurrentCounterValue(self, idx=None):
        self._move()
        counters = (int(round(self._counter)), 0, 0, 0)
        return counters if idx is None else counters[idx]

    def setSoundIndex(self, idx):
        self._sound_index = idx

    def setSoundRepeat(self, repeat):
        self._sound_repeat = repeat

    def incrSoundCmdId(self):
        self._sound_cmd_id += 1

    def startCameraOnline(self):
        self._camera_online = True

    def stopCameraOnline(self):
        self._camera_online = False

    def getCameraFrame(self):
        os.makedirs(os.path.dirname(PICTURE), exist_ok=True)
        shutil.copyfile(BLANK_FRAME, PICTURE)
        with open(PICTURE, 'rb') as f:
            return f.read()

    def getCurrentIr(self):
        path = os.path.join(HOME, 'ir')
        if not os.path.exists(path):
            return [0] * 26
        with open(path) as f:
            return [int(v) for v in f.read().split(',')]

    def getFirmwareVersion(self):
        v = VERSION_NUMBER
        return 'firmware version %d.%d.%d' % (v >> 24, (v >> 16) & 0xff, (v >> 8) & 0xff)

    def getVersionNumber(self):
        return VERSION_NUMBER

    def getDevicename(self):
        return socket.gethostname().encode()

    def getHost(self):
        return self._host

    def queryStatus(self):
        return self.getDevicename().decode(), VERSION_NUMBER
