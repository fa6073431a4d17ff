#!/usr/bin/env bash
# Builds NoClone and its tests, then runs the tests under Mono (in Xvfb when there is no display).
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$root/tests/NoClone.Tests.vbproj" -nologo -v q
dotnet build "$root/stubs/Notepad/Notepad.vbproj" -nologo -v q
cd "$root/tests/bin/Debug"
export MONO_IOMAP=all windir="$root/stubs/Notepad/bin"
if [ -n "${DISPLAY:-}" ]; then mono NoClone.Tests.exe; else xvfb-run -a -s "-screen 0 1280x1024x24" mono NoClone.Tests.exe; fi
