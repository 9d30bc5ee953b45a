#!/bin/sh
# Builds the Windows stand-in (win32.c) into one shared library and links it under each
# name Mono looks for. Usage: stubs/win32/build.sh [output folder]  (default stubs/win32/bin)
set -e
here=$(cd "$(dirname "$0")" && pwd)
out=${1:-$here/bin}
mkdir -p "$out"
gcc -shared -fPIC -O2 -Wall -o "$out/libwin32.so" "$here/win32.c" -lpthread
for name in libuser32.so libUser32.so libUSER32.so libkernel32.so libhid.so libsetupapi.so; do
    ln -sf libwin32.so "$out/$name"
done
echo "built $out/libwin32.so"
