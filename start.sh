#!/bin/bash
# Builds the program and starts it under Mono, on the display, or in a virtual one where there is none.
cd "$(dirname "$0")"
dotnet build SpotwelderPro/src/SpotwelderPro.vbproj --disable-build-servers -nologo -v q -clp:ErrorsOnly || exit 1
run="mono SpotwelderPro/src/bin/Debug/net48/SpotwelderPro.exe"
if [ -z "$DISPLAY" ]; then
	run="xvfb-run -a $run"
fi
MONO_IOMAP=all exec $run
