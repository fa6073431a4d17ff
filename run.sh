#!/usr/bin/env bash
# Builds and starts NoClone under Mono (in Xvfb when there is no display), with the web service
# stand-in on 127.0.0.1:8731 running beside it. Arguments go to NoClone. What the program opens
# with the desktop's opener (xdg-open) and no desktop program takes goes to the opener stand-in.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$root/src/NoClone.vbproj" -nologo -v q
dotnet build "$root/stubs/Notepad/Notepad.vbproj" -nologo -v q
dotnet build "$root/stubs/Opener/Opener.vbproj" -nologo -v q
dotnet build "$root/stubs/WebServer/NoCloneServer.vbproj" -nologo -v q
mono "$root/stubs/WebServer/bin/Debug/NoCloneServer.exe" --port 8731 &
server=$!
trap 'kill $server' EXIT
cd "$root/src/bin/Debug"
export MONO_IOMAP=all windir="$root/stubs/Notepad/bin" BROWSER="${BROWSER:-mono $root/stubs/Opener/bin/opener.exe %s}"
if [ -n "${DISPLAY:-}" ]; then mono NoClone.exe "$@"; else xvfb-run -a -s "-screen 0 1280x900x24" mono NoClone.exe "$@"; fi
