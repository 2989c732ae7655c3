#!/bin/bash
# Builds the stand-in for kernel32's GetTimeZoneInformation (a Windows DLL that can't be had
# here): kernel32stub.c -> bin/libkernel32stub.so, beside this script. Needs gcc.
# Rebuilds only when the source is newer than the library.
set -e
here="$(cd "$(dirname "$0")" && pwd)"
out="$here/bin/libkernel32stub.so"
if [ ! -f "$out" ] || [ "$here/kernel32stub.c" -nt "$out" ]; then
    mkdir -p "$here/bin"
    gcc -shared -fPIC -O2 -Wall -o "$out.tmp" "$here/kernel32stub.c"
    mv -f "$out.tmp" "$out"
fi
echo "$out"
