#!/usr/bin/env bash
# Builds Racing DB and starts it under Mono, on the display in DISPLAY or else under Xvfb.
set -eo pipefail
root=$(cd "$(dirname "$0")" && pwd)
gcc -shared -fPIC -O2 -o "$root/stubs/winpath/libwinpath.so" "$root/stubs/winpath/winpath.c" -ldl
dotnet build "$root/src/RacingDB.vbproj" -nologo -v q
# The update window reaches its server through http_proxy: the stand-in update server (README).
# LANG: the German culture of its users, in which the program reads and writes dates and numbers.
export LANG=de_DE.UTF-8 MONO_IOMAP=all LD_PRELOAD="$root/stubs/winpath/libwinpath.so" http_proxy=http://127.0.0.1:8089
export FONTCONFIG_FILE="$root/stubs/fonts/fonts.conf"
if [ -n "$DISPLAY" ]; then
    mono "$root/src/bin/Debug/net48/RacingDB.exe"
else
    xvfb-run -a -s "-screen 0 1280x1024x24" mono "$root/src/bin/Debug/net48/RacingDB.exe"
fi
