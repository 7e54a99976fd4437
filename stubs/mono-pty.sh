# Sourced by start.sh and run-tests.sh: points MONO_CONFIG at a copy of /etc/mono/config in which
# set_signal, which asks a serial port for its DTR/RTS lines, goes to libc's abs. A pty has no such
# lines, and without this Mono's SerialPort.Open() on the device stand-in's pty fails. Only runs
# against the stand-in use it; the program itself is unchanged.
MONO_CONFIG="${TMPDIR:-/tmp}/torrora-mono-config"
awk '/dll="MonoPosixHelper"/ && !done { print "\t<dllmap dll=\"MonoPosixHelper\">"; print "\t\t<dllentry dll=\"libc.so.6\" name=\"set_signal\" target=\"abs\"/>"; print "\t</dllmap>"; done=1 } { print }' /etc/mono/config > "$MONO_CONFIG"
export MONO_CONFIG
