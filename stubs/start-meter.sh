#!/bin/bash
# Stand-in for the meter on its USB serial line. Builds the pty ioctl shim (stubs/ptyshim) and the
# meter stand-in (stubs/MeterStandIn), starts socat with a pty pair (the PC's end and the meter's
# end) and the stand-in on the meter's end, then prints what the program needs:
#   eval "$(bash stubs/start-meter.sh)"   -> LD_PRELOAD (the shim) and SELVERIX_PORT (PortName)
#   bash stubs/start-meter.sh build       -> builds only, prints LD_PRELOAD (tests start their own)
# Optional: PC_LINK, METER_LINK (default /tmp/selverix-pc, /tmp/selverix-meter).
set -e
here=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
shim=$here/ptyshim/bin/ptyshim.so
standin=$here/MeterStandIn/bin/Debug/net48/MeterStandIn.exe
pc=${PC_LINK:-/tmp/selverix-pc}
meter=${METER_LINK:-/tmp/selverix-meter}

mkdir -p "$here/ptyshim/bin"
gcc -shared -fPIC -O2 -o "$shim" "$here/ptyshim/ptyshim.c" -ldl >&2
dotnet build "$here/MeterStandIn/MeterStandIn.vbproj" -nologo -v q >&2
echo "export LD_PRELOAD=$shim"
[ "$1" = build ] && exit 0

socat pty,raw,echo=0,link="$pc" pty,raw,echo=0,link="$meter" >/dev/null 2>&1 &
echo "export SELVERIX_SOCAT_PID=$!"
for _ in $(seq 50); do [ -e "$pc" ] && [ -e "$meter" ] && break; sleep 0.1; done
mono "$standin" "$meter" >/tmp/selverix-meter.log 2>&1 &
echo "export SELVERIX_METER_PID=$!"
echo "export SELVERIX_PORT=$pc"
