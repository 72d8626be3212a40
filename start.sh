#!/usr/bin/env bash
# Starts one of the programs under Mono, after build.sh: bash start.sh PLoader | SatelliteTracker
# The port driver stand-in is preloaded so the programs can open the base-station stand-in's port,
# stubs/ goes first on the PATH for the Windows Explorer stand-in, and ALSA plays into the sound
# card stand-in.
set -euo pipefail
cd "$(dirname "$0")"
case "${1:-}" in
    PLoader) exe=001_PLoader/src/bin/Debug/net48/PLoader.exe ;;
    SatelliteTracker) exe=002_SatelliteTracker/src/bin/Debug/net48/SatelliteTracker.exe ;;
    *) echo "usage: bash start.sh PLoader | SatelliteTracker" >&2; exit 2 ;;
esac
export MONO_IOMAP=all LD_PRELOAD="$PWD/stubs/bin/libttyshim.so" PATH="$PWD/stubs:$PATH"
export ALSA_CONFIG_PATH="/usr/share/alsa/alsa.conf:$PWD/stubs/asound.conf"
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; else exec xvfb-run -a mono "$exe"; fi
