#!/bin/sh
# Builds the Windows API stand-in (winapi.c) as the libraries Mono looks for: libhid.so,
# libsetupapi.so, libuser32.so, libpowrprof.so, and libkernel32.so for LD_PRELOAD.
set -e
cd "$(dirname "$0")"
mkdir -p lib
gcc -shared -fPIC -O2 -o lib/libwinapi.so winapi.c
for n in hid setupapi user32 powrprof; do cp lib/libwinapi.so lib/lib$n.so; done
