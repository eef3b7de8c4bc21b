#!/usr/bin/env bash
# Starts the program against the stand-in adapter: ./start.sh [elm|mobydic]
# Builds if needed, links COM1 to the stand-in through a socat pseudo-terminal pair in the
# program's working folder, runs garleno.exe under Mono, and ends what it started when it exits.
set -eu
kind=${1:-elm}
top=$(cd "$(dirname "$0")" && pwd)
out=$top/garleno/src/bin/Debug/net48
sim=$top/stubs/ObdSim/bin/Debug/net48/ObdSim.exe
[ -f "$out/garleno.exe" ] && [ -f "$sim" ] || dotnet build "$top/garleno.slnx"
cd "$out"
socat pty,raw,echo=0,link=COM1 pty,raw,echo=0,link=obd.pty &
socat_pid=$!
sim_pid=
trap 'kill $sim_pid $socat_pid 2>/dev/null || true' EXIT
while [ ! -e COM1 ] || [ ! -e obd.pty ]; do sleep 0.1; done
mono "$sim" obd.pty "$kind" &
sim_pid=$!
FONTCONFIG_FILE=$out/fonts.conf MONO_IOMAP=all mono garleno.exe
