#!/bin/bash
# Builds the program and starts it from its output folder, under Xvfb when there is no display.
# stubs/ goes on PATH for the stand-in commands the program starts (explorer).
set -e
cd "$(dirname "$0")"
dotnet build MelbeRio/src/MelbeRio.vbproj -nologo -v q -clp:ErrorsOnly
export PATH="$PWD/stubs:$PATH"
cd MelbeRio/src/bin/Debug/net48
if [ -n "$DISPLAY" ]; then exec mono MelbeRio.exe "$@"; else exec xvfb-run -a -s "-screen 0 1280x1024x24" mono MelbeRio.exe "$@"; fi
