#!/bin/bash
# Starts the program as its launcher does: scripts/start.sh USER PASSWORD
# (with the stand-ins it needs; under Xvfb when there is no display).
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
bash scripts/services.sh
export MONO_IOMAP=all
# the machine's regional format, as a Windows machine's region is: India (Mono takes its culture, en-IN, from these)
export LANG=en_IN.UTF-8 LC_ALL=en_IN.UTF-8
cd src/bin/Release/net48
EXE=MiveZa.exe
if [ -z "$DISPLAY" ]; then exec xvfb-run -a -s "-screen 0 1600x1000x24" mono "$EXE" "$@"; fi
exec mono "$EXE" "$@"
