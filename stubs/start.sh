#!/bin/sh
# Starts the program under Mono on $DISPLAY with the stand-ins of stubs/ in place of
# Windows: user32.dll/kernel32.dll (stubs/user32, LD_PRELOAD so Mono's kernel32 mapping
# to __Internal finds it) and backslash paths (MONO_IOMAP=all).
# Usage: stubs/start.sh [settings folder]   (build first: stubs/build.sh, dotnet build src/Mouset.vbproj)
here=$(cd "$(dirname "$0")" && pwd)
export LD_PRELOAD="$here/user32/libuser32.so${LD_PRELOAD:+:$LD_PRELOAD}"
export LD_LIBRARY_PATH="$here/user32${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_IOMAP=all
exec mono "$here/../src/bin/Debug/Mouset.exe" "$@"
