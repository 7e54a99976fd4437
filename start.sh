#!/usr/bin/env bash
# Starts the program against the device stand-in: a pty pair, the stand-in (stubs/DeviceStub) on one
# end and TorroRa on the other. The program's end is linked as COM1, the default COM port, in the
# folder the program runs in, and the program keeps its settings for these runs in that folder.
# Arguments go to the stand-in (type=52|53 serial=N password=HEX sensors=C0,C1 loader=A5|A6).
set -euo pipefail
cd "$(dirname "$0")"
. stubs/mono-pty.sh
dotnet build -v q stubs/DeviceStub >/dev/null
dotnet build -v q src >/dev/null
here="$PWD"
run="${TMPDIR:-/tmp}/torrora-run"
mkdir -p "$run"
socat pty,raw,echo=0,link="$run/device" pty,raw,echo=0,link="$run/COM1" &
trap 'kill $(jobs -p) 2>/dev/null' EXIT
while [ ! -e "$run/COM1" ]; do sleep 0.1; done
mono stubs/DeviceStub/bin/Debug/net48/DeviceStub.exe "$run/device" "$@" &
cd "$run"
XDG_CONFIG_HOME="$run/config" XDG_DATA_HOME="$run/config" mono "$here/src/bin/Debug/net48/TorroRa.exe"
