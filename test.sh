#!/bin/bash
# Builds the program, the stand-ins and the tests, and runs the tests under Mono + Xvfb.
set -e
cd "$(dirname "$0")"
bash stubs/win32/build.sh
export MONO_IOMAP=all LD_LIBRARY_PATH="$PWD/stubs/win32/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
xvfb-run -a -s "-screen 0 1024x768x24" dotnet test tests
