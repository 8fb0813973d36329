#!/bin/sh
# Builds the Windows API stand-in (winapi.c) as lib/libwinapi.so, which is LD_PRELOADed (kernel32
# CreateFileA and the serial lines), and links the names Mono looks for to it (libhid.so,
# libsetupapi.so, libuser32.so, libpowrprof.so), so that one copy of it is loaded.
set -e
cd "$(dirname "$0")"
mkdir -p lib
gcc -shared -fPIC -O2 -o lib/libwinapi.so winapi.c
for n in hid setupapi user32 powrprof; do ln -sf libwinapi.so lib/lib$n.so; done
