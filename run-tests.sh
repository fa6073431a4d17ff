#!/usr/bin/env bash
# Builds NoClone and its tests, then runs the tests under Mono (in Xvfb when there is no display).
# They run in a copy of the build folder, with a home and a temp folder of their own, so they
# leave the user's trash, settings, log and statistics alone.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$root/tests/NoClone.Tests.vbproj" -nologo -v q
dotnet build "$root/stubs/Notepad/Notepad.vbproj" -nologo -v q
dotnet build "$root/stubs/Opener/Opener.vbproj" -nologo -v q
run="$(mktemp -d)"
trap 'rm -rf "$run"' EXIT
cp -r "$root/tests/bin/Debug" "$run/bin"
mkdir "$run/home" "$run/tmp"
cd "$run/bin"
unset XDG_DATA_HOME XDG_CONFIG_HOME
export HOME="$run/home" TMPDIR="$run/tmp" MONO_IOMAP=all windir="$root/stubs/Notepad/bin"
export BROWSER="${BROWSER:-mono $root/stubs/Opener/bin/opener.exe %s}"
if [ -n "${DISPLAY:-}" ]; then mono NoClone.Tests.exe; else xvfb-run -a -s "-screen 0 1280x1024x24" mono NoClone.Tests.exe; fi
