#!/usr/bin/env bash
# Builds the program, the device stand-in and the tests, and runs the tests under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
. stubs/mono-pty.sh
xvfb-run -a dotnet test tests/TorroRa.Tests "$@"
