#!/bin/sh
# Starts X10Receiver.NET the way a user does: builds it if needed, puts the user32 stand-in
# beside the exe, starts Xvfb when there is no display and runs the exe under Mono.
# The servers the program calls are reached through http_proxy (see stubs/X10Server).
set -e
cd "$(dirname "$0")"
[ -f bin/app/X10Receiver.NET.exe ] || dotnet build X10Receiver.NET.slnx
[ -f bin/app/libuser32.so ] || gcc -shared -fPIC -o bin/app/libuser32.so stubs/user32/user32.c
if [ -z "$DISPLAY" ]; then
    Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    export DISPLAY=:99
    sleep 1
fi
# Windows always has the Run key that the Autostart option writes; Mono keeps HKCU in files here.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
export http_proxy="${http_proxy:-http://127.0.0.1:8010}"
MONO_IOMAP=all exec mono bin/app/X10Receiver.NET.exe "$@"
