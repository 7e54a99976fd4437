#!/usr/bin/env bash
# Builds the program, the device stand-in and the tests, and runs the tests on an Xvfb display of
# their own. A run that Mono's test host does not survive (no verdict on any test) is run once more.
set -euo pipefail
cd "$(dirname "$0")"
. stubs/mono-pty.sh
n=90
while [ -e "/tmp/.X$n-lock" ] || [ -e "/tmp/.X11-unix/X$n" ]; do n=$((n + 1)); done
Xvfb ":$n" -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 &
xvfb=$!
trap 'kill $xvfb 2>/dev/null' EXIT
for i in $(seq 100); do [ -S "/tmp/.X11-unix/X$n" ] && break; sleep 0.1; done
export DISPLAY=":$n"
log="$(mktemp)"
if dotnet test tests/TorroRa.Tests "$@" 2>&1 | tee "$log"; then exit 0; fi
grep -q "Test host process crashed" "$log" || exit 1
echo "The test host crashed; running the tests once more."
dotnet test tests/TorroRa.Tests --no-build "$@"
