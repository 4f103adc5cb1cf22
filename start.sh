#!/usr/bin/env bash
# Starts the transmitter stand-in behind COM1 in the program's folder, then the program (from that
# folder, with MONO_IOMAP=all and a display); quitting the program stops the stand-in.
# Usage: ./start.sh [family]  with family one of 200_300 (default), CPE, ATE, ATT, CPA300, THA300,
# EPK, HTP300.
set -eu
cd "$(dirname "$0")"
dotnet build LCC300/src/LCC300.vbproj -nologo -v q
dotnet build stubs/Transmitter/Transmitter.vbproj -nologo -v q
out=$PWD/LCC300/src/bin/Debug/net48
mono stubs/Transmitter/bin/Debug/net48/Transmitter.exe "${1:-200_300}" "$out" 1 &
device=$!
trap 'kill $device 2>/dev/null; rm -f "$out/COM1"' EXIT INT TERM
sleep 2
cd "$out"
if [ -n "${DISPLAY:-}" ]; then
  MONO_IOMAP=all mono LCC300.exe
else
  MONO_IOMAP=all xvfb-run -a mono LCC300.exe
fi
