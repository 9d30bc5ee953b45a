#!/bin/bash
# Builds what is needed and starts newstm32 under Mono (under Xvfb when there is no display).
set -e
cd "$(dirname "$0")"
bash stubs/win32/build.sh
dotnet build src -nologo -v q
export MONO_IOMAP=all LD_LIBRARY_PATH="$PWD/stubs/win32/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
cd src/bin/Debug/net48
if [ -n "$DISPLAY" ]; then exec mono newstm32.exe; else exec xvfb-run -a -s "-screen 0 1024x768x24" mono newstm32.exe; fi
