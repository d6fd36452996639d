#!/bin/bash
# Starts the program against the meter stand-in: builds the program, starts the stand-in on a pty
# pair (stubs/start-meter.sh) and points the program's PortName setting at the stand-in's port.
set -e
cd "$(dirname "$0")/.."
dotnet build src/SelverixDevices.vbproj -nologo -v q >&2
eval "$(bash stubs/start-meter.sh)"
trap 'kill $SELVERIX_METER_PID $SELVERIX_SOCAT_PID $XVFB_PID 2>/dev/null' EXIT INT TERM
exe=$PWD/src/bin/Debug/net48/SelverixDevices.exe
# Mono keeps the user settings in <data>/<company>/<exe>_Url_<SHA-1 of the exe's URL>/user.config.
dir=${XDG_DATA_HOME:-$HOME/.local/share}/SelverixDevices/SelverixDevices.exe_Url_$(printf 'file://%s' "$exe" | sha1sum | cut -c1-40)
# Only PortName is set there: its setting (on one line, or on several as Mono writes it) is replaced,
# the rest of the user's settings stay.
if [ ! -f "$dir/user.config" ]; then
  mkdir -p "$dir"
  printf '<configuration><userSettings><Selverix.Devices.My.MySettings>\n</Selverix.Devices.My.MySettings></userSettings></configuration>\n' > "$dir/user.config"
fi
sed -i -e '/<setting name="PortName"/{:a;/<\/setting>/!{N;ba};d}' \
  -e 's#<Selverix.Devices.My.MySettings>#&\n<setting name="PortName" serializeAs="String"><value>'"$SELVERIX_PORT"'</value></setting>#' "$dir/user.config"
if [ -z "$DISPLAY" ]; then Xvfb :99 >/dev/null 2>&1 & XVFB_PID=$!; export DISPLAY=:99; fi
# Printing goes to CUPS (its PDF printer, from printer-driver-cups-pdf, writes ~/PDF/*.pdf).
command -v cupsd >/dev/null && { pgrep -x cupsd >/dev/null || cupsd; }
mono "$exe"

