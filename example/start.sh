#!/usr/bin/env bash
# Starts the example host with UCOracle: on $DISPLAY, or on an Xvfb screen where none is set.
set -e
cd "$(dirname "$0")/.."
bash build.sh example/example.vbproj
export MONO_IOMAP=all
cd example/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then exec mono example.exe; else exec xvfb-run -a -s "-screen 0 1280x1024x24" mono example.exe; fi
