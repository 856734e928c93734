#!/usr/bin/env bash
# Builds the program, the stand-ins in stubs/ and the tests, then runs the tests under Mono and Xvfb.
set -eo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
gcc -shared -fPIC -O2 -o "$root/stubs/winpath/libwinpath.so" "$root/stubs/winpath/winpath.c" -ldl
dotnet build "$root/tests/Tests.vbproj" -nologo -v q
pkgs=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
cd "$root/tests/bin/Debug/net48"
# Mono's file dialogs open in the desktop folder and stop on a message box where there is none.
export XDG_DESKTOP_DIR="$PWD"
LANG=de_DE.UTF-8 MONO_IOMAP=all LD_PRELOAD="$root/stubs/winpath/libwinpath.so" FONTCONFIG_FILE="$root/stubs/fonts/fonts.conf" \
    timeout 1500 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$pkgs/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Tests.dll -noshadow "$@"
