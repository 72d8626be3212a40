#!/bin/bash
# Start script for the base-station stand-in: "plugs in" a radio base station on a new serial port.
# It makes a socat pair of pseudo-terminals, starts the stand-in (BaseStation, built beforehand) on
# the base's side (/tmp/base-station) with the driver stand-in (bin/libttyshim.so) preloaded, and
# once it listens links the programs' side as /dev/ttyUSB0; the pair goes when the script ends.
#   start-base.sh firmware OUTFILE [bootloader-version-byte]    the base as PLoader flashes it
#   start-base.sh tracker [version]                              the base as SatelliteTracker sees it
# BASE_PORT and BASE_STATION name the two links instead.
tu=$(cd "$(dirname "$0")" && pwd)
port=${BASE_PORT:-/dev/ttyUSB0}
stacja=${BASE_STATION:-/tmp/base-station}
pc=/tmp/base-pc-$$
log=/tmp/base-log-$$

socat pty,raw,echo=0,link="$pc" pty,raw,echo=0,link="$stacja" &
socat_pid=$!
trap 'kill $stand_in $socat_pid 2>/dev/null; rm -f "$port" "$log"; wait' EXIT
trap 'exit 143' INT TERM
for i in $(seq 50); do [ -e "$pc" ] && [ -e "$stacja" ] && break; sleep 0.1; done

strona=$1
shift
LD_PRELOAD="$tu/bin/libttyshim.so" mono "$tu/BaseStation/bin/Debug/net48/BaseStation.exe" "$strona" "$stacja" "$@" > >(tee "$log") &
stand_in=$!
for i in $(seq 100); do grep -q "base station on" "$log" 2>/dev/null && break; sleep 0.1; done
ln -sfn "$(readlink "$pc")" "$port"
wait $stand_in
