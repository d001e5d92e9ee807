#!/usr/bin/env bash
# Starts the example host with UCOracle: on $DISPLAY, or on an Xvfb screen where none is set.
set -e
cd "$(dirname "$0")/.."
bash build.sh example/example.vbproj
export MONO_IOMAP=all
cd example/bin/Debug/net48
screen=(); [ -n "${DISPLAY:-}" ] || screen=(xvfb-run -a -s "-screen 0 1280x1024x24")
exec "${screen[@]}" mono example.exe
