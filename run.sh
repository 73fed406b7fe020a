#!/bin/bash
# Builds and runs the program on this machine under Mono, with /dev/ttyS0 (the console) hidden.
#   ./run.sh start   starts the program
#   ./run.sh test    builds everything and runs the tests
set -eu
cd "$(dirname "$0")"
mode=${1:-start}
if [ "${RUN_HIDDEN:-}" != 1 ]; then
  # A mount namespace of its own, in which /dev/ttyS0 is /dev/null.
  exec unshare -m env RUN_HIDDEN=1 bash -c 'mount --bind /dev/null /dev/ttyS0 && exec "$0" "$@"' "$0" "$@"
fi
display() { if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a "$@"; fi; }
case $mode in
  test)
    display dotnet test tests/WindowsApplication1.Tests ;;
  start)
    dotnet build -nologo -v q src
    display mono src/bin/Debug/net48/WindowsApplication1.exe ;;
  *) echo "usage: $0 start|test"; exit 2 ;;
esac
