#!/bin/bash
# Starts Power NT here, on Mono, with the stand-ins of this folder: builds the program and the
# Windows API stand-in, gives it a display (Xvfb, unless DISPLAY is set), a window manager (openbox,
# which leaves a display that has one alone) and a notification area (trayer), creates the Run
# registry key that Windows always has, and runs the program from its output folder, where
# idiomas.txt, ajuda and log.txt live, under Brazilian Portuguese regional settings (dates
# dd/MM/yyyy, as on the Windows it was written for).
set -e
here=$(cd "$(dirname "$0")" && pwd)
top=$(dirname "$here")
"$here/build.sh"
dotnet build "$top/src/PowerNT.vbproj" -nologo -v q
out="$top/src/bin/Debug/net48"

if [ -z "$DISPLAY" ]; then
    export DISPLAY=:${POWERNT_DISPLAY:-99}
    Xvfb "$DISPLAY" -screen 0 1280x1024x24 >/dev/null 2>&1 &
    sleep 1
fi
openbox >/dev/null 2>&1 & sleep 1
pgrep -x trayer >/dev/null || { trayer --edge bottom --align right --widthtype pixel --width 120 --height 24 >/dev/null 2>&1 & sleep 1; }

run=software/microsoft/windows/currentversion/run
mkdir -p "/etc/mono/registry/LocalMachine/$run" 2>/dev/null || mkdir -p "$HOME/.mono/registry/LocalMachine/$run"

export POWERNT_STATE=${POWERNT_STATE:-$out}
export LD_LIBRARY_PATH="$here/lib${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export LD_PRELOAD="$here/lib/libwinapi.so${LD_PRELOAD:+:$LD_PRELOAD}"
export PATH="$here/bin:$PATH"
export MONO_IOMAP=all
export LANG=pt_BR.UTF-8
unset LC_ALL
cd "$out"
exec mono PowerNT.exe "$@"
