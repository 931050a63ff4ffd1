#!/bin/bash
# Stand-in for the arm: builds the arm's stand-in (ArmStandIn/) and the modem-line shim
# (modemlines.c) when needed, starts the stand-in on a pseudo-terminal at $ARM_PORT, runs the
# command it is given with the shim in LD_PRELOAD (under Xvfb when there is no display), and stops
# the stand-in afterwards. The stand-in prints one line per command into $ARM_LOG.
set -e
here=$(cd "$(dirname "$0")" && pwd)
out="$here/bin"
export ARM_PORT="${ARM_PORT:-${TMPDIR:-/tmp}/edu_arm1_port}"
export ARM_LOG="${ARM_LOG:-${TMPDIR:-/tmp}/edu_arm1_arm.log}"
mkdir -p "$out"
if [ ! -f "$out/modemlines.so" ] || [ "$here/modemlines.c" -nt "$out/modemlines.so" ]; then
  gcc -shared -fPIC -o "$out/modemlines.so" "$here/modemlines.c" -ldl
fi
dotnet build "$here/ArmStandIn" -o "$out/arm" --nologo -v q >/dev/null
rm -f "$ARM_PORT"
dotnet "$out/arm/ArmStandIn.dll" "$ARM_PORT" >"$ARM_LOG" &
arm=$!
trap 'kill $arm 2>/dev/null; rm -f "$ARM_PORT"' EXIT
for _ in $(seq 100); do [ -e "$ARM_PORT" ] && break; sleep 0.1; done
echo "arm stand-in: type $ARM_PORT into the port box and click 接続; it prints to $ARM_LOG"
export LD_PRELOAD="$out/modemlines.so"
if [ -z "$DISPLAY" ]; then xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; else "$@"; fi
