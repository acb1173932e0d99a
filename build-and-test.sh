#!/bin/bash
# Builds every part in Security.slnx and runs the tests under mono (and Xvfb where there is no display).
set -eo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# No sound device here: sounds play to the null sink of stubs/alsa-null.conf.
export ALSA_CONFIG_PATH="$PWD/stubs/alsa-null.conf"
dotnet build Security.slnx -nologo -v q
# The definition update server stand-in (stubs/update-server) on 127.0.0.1:8765, for the update tests.
python3 -m http.server 8765 --bind 127.0.0.1 --directory stubs/update-server >/dev/null 2>&1 &
SERVER=$!; trap 'kill $SERVER 2>/dev/null || true' EXIT; sleep 1
RUNNER=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
XVFB=""; [ -z "$DISPLAY" ] && XVFB="xvfb-run -a"
# Mono's runtime now and then crashes in native code while the tests drive the windows, and then hangs:
# a run that dies that way (time-out or signal, not a failed test) is run again, up to three times.
for try in 1 2 3; do
  set +e
  $XVFB timeout -k 10 300 mono "$RUNNER" tests/bin/Debug/Security.Tests.dll -noshadow -parallel none | tee tests/bin/tests.log
  rc=${PIPESTATUS[0]}
  set -e
  [ "$rc" -lt 124 ] && break
  echo "test run $try ended by the runtime (exit $rc); running again"
done
awk '/Total:/ {gsub(",","");t=$3;f=$5+$7} END {print t-f " passed, " f " failed"}' tests/bin/tests.log
exit $rc
