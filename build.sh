#!/usr/bin/env bash
# Builds both programs, the stand-ins in stubs/ and the tests, then runs all tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p stubs/bin
gcc -shared -fPIC -O2 -o stubs/bin/libttyshim.so stubs/ttyshim.c -ldl
for projekt in 001_PLoader/src 002_SatelliteTracker/src stubs/BaseStation 001_PLoader/tests 002_SatelliteTracker/tests; do
    dotnet build -nologo -v q "$projekt"
done
export MONO_IOMAP=all LD_PRELOAD="$PWD/stubs/bin/libttyshim.so" PATH="$PWD/stubs:$PATH"
export ALSA_CONFIG_PATH="/usr/share/alsa/alsa.conf:$PWD/stubs/asound.conf"
wyniki=$(mktemp)
set +e
# Into a file, not a pipe: a process that a failed test leaves behind would hold a pipe open.
xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
    001_PLoader/tests/bin/Debug/net48/PLoader.Tests.dll \
    002_SatelliteTracker/tests/bin/Debug/net48/SatelliteTracker.Tests.dll -parallel none -noshadow > "$wyniki" 2>&1
wynik=$?
cat "$wyniki"
awk '/Total:/ && /Failed:/ { for (i = 1; i <= NF; i++) { if ($i == "Total:") t += $(i+1); if ($i == "Failed:" || $i == "Errors:") f += $(i+1) } } END { printf "%d passed, %d failed\n", t - f, f }' "$wyniki"
rm -f "$wyniki"
exit "$wynik"
