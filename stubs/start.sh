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
if grep -q 'name="PortName"' "$dir/user.config" 2>/dev/null; then
  sed -i '/name="PortName"/{n;s#<value>.*</value>#<value>'"$SELVERIX_PORT"'</value>#}' "$dir/user.config"
else
  mkdir -p "$dir"
  sed -e 's#<value>COM1</value>#<value>'"$SELVERIX_PORT"'</value>#' src/bin/Debug/net48/SelverixDevices.exe.config > "$dir/user.config"
fi
if [ -z "$DISPLAY" ]; then Xvfb :99 >/dev/null 2>&1 & XVFB_PID=$!; export DISPLAY=:99; fi
# Printing goes to CUPS (its PDF printer, from printer-driver-cups-pdf, writes ~/PDF/*.pdf).
command -v cupsd >/dev/null && { pgrep -x cupsd >/dev/null || cupsd; }
mono "$exe"

