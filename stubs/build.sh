#!/bin/sh
# Builds the program (src/) and the stand-ins in stubs/: the user32/kernel32 library on the X display with
# the names Mono looks for, the mouse hook's pump and Explorer's COM types.
# Needs gcc, libx11-dev, libxi-dev, libxtst-dev, libxext-dev, libxres-dev and the dotnet SDK.
set -e
here=$(cd "$(dirname "$0")" && pwd)
cd "$here/user32"
gcc -shared -fPIC -O2 -Wall -fvisibility=hidden -o libuser32.so user32.c -lX11 -lXi -lXtst -lXext -lXRes -ldl -lpthread
ln -sf libuser32.so libUser32.so
cd "$here"
dotnet build HookPump/HookPump.vbproj
dotnet build Explorer/Explorer.vbproj
dotnet build ../src/Mouset.vbproj
