#!/usr/bin/env bash
# Builds FennoZa and its tests, then runs the tests under Mono (under Xvfb where there is no display).
set -e
cd "$(dirname "$0")/.."
dotnet build tests/FennoZa.Tests.vbproj -c Release -nologo -v q
export MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit FONTCONFIG_FILE="$PWD/src/fonts.conf"
cd tests/bin/Release
if [ -z "$DISPLAY" ]; then
  # A display with a window manager, which maximizes windows as a desktop does.
  export DISPLAY=:97
  Xvfb :97 -screen 0 1280x900x24 -nolisten tcp > /dev/null 2>&1 &
  trap 'kill %1 %2 2> /dev/null' EXIT
  sleep 1
  openbox > /dev/null 2>&1 &
  sleep 1
fi
mono xunit.console.exe FennoZa.Tests.dll -noappdomain "$@"
