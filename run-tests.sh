#!/usr/bin/env bash
# Builds the program, the device stand-in and the tests, and runs the tests under Xvfb. A run that
# Mono's test host does not survive (no verdict on any test) is run once more.
set -euo pipefail
cd "$(dirname "$0")"
. stubs/mono-pty.sh
log="$(mktemp)"
if xvfb-run -a dotnet test tests/TorroRa.Tests "$@" 2>&1 | tee "$log"; then exit 0; fi
grep -q "Test host process crashed" "$log" || exit 1
echo "The test host crashed; running the tests once more."
xvfb-run -a dotnet test tests/TorroRa.Tests --no-build "$@"
