#!/usr/bin/env bash
# Starts the program the way a user runs it, with the stand-ins of stubs/ in place of the hardware:
#   ./start.sh            the device stand-in (controller) on the serial link COM1
#   ./start.sh --modem    the modem stand-in on COM1 instead (site list, calls, incoming alarms)
# The program runs under Mono from its output folder (which holds its data files), on the X display
# in DISPLAY, or on a new Xvfb display :99 when none is set.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
mode="${1:-}"
# What the program and the stand-ins need on this machine (as .ci/run installs it).
if ! command -v mono socat Xvfb lpadmin xmessage > /dev/null; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb socat gcc python3 cups printer-driver-cups-pdf x11-utils > /dev/null
fi
dotnet build "$root/ZALNOLIA/ZALNOLIA.vbproj" -nologo -v q
run="$root/ZALNOLIA/bin/Debug/net48"
cd "$run"
gcc -shared -fPIC -o "$run/ptyioctl.so" "$root/stubs/ptyioctl.c" -ldl
pids=()
links=()
trap 'kill "${pids[@]}" 2>/dev/null || true; rm -f "${links[@]}"' EXIT

# The registry key the Windows installer made.
reg=/etc/mono/registry/LocalMachine/software/norbetec/dkg307
if [ ! -f "$reg/values.xml" ]; then
  mkdir -p "$reg"
  cat > "$reg/values.xml" <<XML
<values>
<value name="l_tr" type="string">False</value>
<value name="l_en" type="string">True</value>
<value name="l_de" type="string">False</value>
<value name="s_con" type="string">False</value>
<value name="s_upd" type="string">$(date +%d.%m.%Y)</value>
<value name="s_ver" type="string">2,026</value>
</values>
XML
fi

# The PDF printer that stands in for a real one.
if ! lpstat -p PDF >/dev/null 2>&1; then
  (pgrep -x cupsd >/dev/null || cupsd) && sleep 1
  lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd && lpadmin -d PDF
fi

# The serial link: COM1 here for the program (listed by Mono as /dev/ttyUSB1), DEVICE for the stand-in.
port=$(sed -n 's/^serialport *= *//p' settings.ini | tr -d '\r')
socat pty,raw,echo=0,link="$run/COM$port" pty,raw,echo=0,link="$run/DEVICE" & pids+=($!)
for _ in 1 2 3 4 5 6 7 8 9 10; do [ -e "$run/DEVICE" ] && break; sleep 0.2; done
ln -sf "$(readlink -f "$run/COM$port")" "/dev/ttyUSB$port"; links+=("/dev/ttyUSB$port")
model=$(sed -n 's/^choosedDevice *= *//p' settings.ini | tr -d '\r' | grep -o '[0-9]\{3\}m\?' | head -1)
if [ "$mode" = "--modem" ]; then
  # The GSM modem's own link, used when the settings send SMS on a second port (GSMseriBagli=2).
  gsm=$(sed -n 's/^GSMserialport *= *//p' settings.ini | tr -d '\r')
  gsmopt=()
  if [ "$gsm" != "$port" ]; then
    socat pty,raw,echo=0,link="$run/COM$gsm" pty,raw,echo=0,link="$run/GSMDEVICE" & pids+=($!)
    for _ in 1 2 3 4 5 6 7 8 9 10; do [ -e "$run/GSMDEVICE" ] && break; sleep 0.2; done
    ln -sf "$(readlink -f "$run/COM$gsm")" "/dev/ttyUSB$gsm"; links+=("/dev/ttyUSB$gsm")
    gsmopt=(--gsm-port "$run/GSMDEVICE")
  fi
  python3 -u "$root/stubs/modem.py" --model "${model:-527}" --port "$run/DEVICE" "${gsmopt[@]}" > "$run/modem.log" 2>&1 & pids+=($!)
  echo "modem stand-in: kill -USR1 $! makes an incoming alarm call"
else
  python3 -u "$root/stubs/device.py" --model "${model:-527}" --port "$run/DEVICE" > "$run/device.log" 2>&1 & pids+=($!)
fi
python3 -u "$root/stubs/webserver.py" --port 8307 > "$run/webserver.log" 2>&1 & pids+=($!)

if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 & pids+=($!)
  export DISPLAY=:99
  sleep 1
fi
PATH="$root/stubs:$PATH" MONO_IOMAP=all LD_PRELOAD="$run/ptyioctl.so" mono ZALNOLIA.exe
