#!/usr/bin/env bash
# Builds FennoZa and its tests, then runs the tests under Mono (under Xvfb where there is no display).
set -e
cd "$(dirname "$0")/.."
dotnet build tests/FennoZa.Tests.vbproj -c Release -nologo -v q
export MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit
cd tests/bin/Release
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a -s "-screen 0 1280x900x24" mono xunit.console.exe FennoZa.Tests.dll -noappdomain "$@"
fi
exec mono xunit.console.exe FennoZa.Tests.dll -noappdomain "$@"
