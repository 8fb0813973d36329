#!/bin/bash
# Builds the program, the stand-ins and the tests, then runs the tests under Mono and Xvfb from
# the tests' output folder (idiomas.txt, log.txt, the COM ports and the stand-ins' files resolve
# against it), under Brazilian Portuguese regional settings as the start does, with a home of their
# own so that the settings they write stay out of the user's.
set -e
here=$(cd "$(dirname "$0")" && pwd)
top=$(dirname "$here")
"$top/stubs/build.sh"
dotnet build "$here/PowerNT.Tests.vbproj" -nologo -v q
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
out="$here/bin/Debug/net48"
state=$(mktemp -d)
export HOME=$state POWERNT_STATE=$out
export LD_LIBRARY_PATH="$top/stubs/lib${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export LD_PRELOAD="$top/stubs/lib/libwinapi.so${LD_PRELOAD:+:$LD_PRELOAD}"
export POWERNT_STUBS="$top/stubs"
export PATH="$top/stubs/bin:$PATH"
export MONO_IOMAP=all
export LANG=pt_BR.UTF-8
unset LC_ALL
cd "$out"
rm -rf log.txt nobreak.ini hid-device winapi.log mensagens.log suspend-fails email COM*
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" PowerNT.Tests.dll -parallel none -noappdomain "$@"
