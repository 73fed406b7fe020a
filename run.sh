#!/bin/bash
# Builds and runs the program on this machine under Mono, with /dev/ttyS0 (the console) hidden.
#   ./run.sh start [UNIT OPTIONS]   the program, with the unit stand-in at /dev/ttyUSB0
#   ./run.sh test                   builds everything and runs the tests
# UNIT OPTIONS go to the unit stand-in (stubs/Unit/Unit.vb): --recovery, --rpm N, --tps N, ...
set -eu
cd "$(dirname "$0")"
if [ "${RUN_HIDDEN:-}" != 1 ]; then
  # A mount namespace of its own, in which /dev/ttyS0 is /dev/null.
  exec unshare -m env RUN_HIDDEN=1 bash -c 'mount --bind /dev/null /dev/ttyS0 && exec "$0" "$@"' "$0" "$@"
fi
mode=${1:-start}
shift || true
gcc -shared -fPIC -o stubs/ptyfix/ptyfix.so stubs/ptyfix/ptyfix.c -ldl
export LD_PRELOAD=$PWD/stubs/ptyfix/ptyfix.so
display() { if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a "$@"; fi; }
case $mode in
  test)
    # The tests start unit stand-ins of their own. The run has a PID namespace of its own, whose
    # processes all end when it ends; their port goes with them.
    trap 'rm -f /dev/ttyUSB0' EXIT
    # Mono's file dialog opens in the folder it last closed in, and where that is gone (as each
    # test's unit folder is) in the desktop folder: here the temp folder, which exists.
    export XDG_DESKTOP_DIR=${TMPDIR:-/tmp}
    # Normal verbosity shows what the test host writes, such as an exception in the tests' loop.
    display unshare --pid --kill-child --mount-proc dotnet test tests/WindowsApplication1.Tests --logger "console;verbosity=normal" "$@" ;;
  start)
    dotnet build -nologo -v q stubs/SerialHost
    dotnet build -nologo -v q stubs/Unit
    # The unit's files and the program's working folder, where COM4 (the recovery port of
    # Firmwareupdate) is the unit too.
    mkdir -p unit
    socat pty,raw,echo=0,link=/dev/ttyUSB0 pty,raw,echo=0,link=unit/port &
    trap 'kill $(jobs -p) 2>/dev/null; rm -f /dev/ttyUSB0' EXIT
    while [ ! -e unit/port ] || [ ! -e /dev/ttyUSB0 ]; do sleep 0.1; done
    ln -sf /dev/ttyUSB0 unit/COM4
    mono stubs/Unit/bin/Debug/net48/Unit.exe unit/port unit/eeprom.bin --image unit/firmware.bin "$@" &
    cd unit && display mono ../stubs/SerialHost/bin/Debug/net48/SerialHost.exe ;;
  *) echo "usage: $0 start|test"; exit 2 ;;
esac
