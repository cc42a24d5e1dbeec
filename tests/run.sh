#!/usr/bin/env bash
# Builds FennoZa and its tests, then runs the tests under Mono (under Xvfb where there is no display).
set -e
cd "$(dirname "$0")/.."
dotnet build tests/FennoZa.Tests.vbproj -c Release -nologo -v q
runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
export MONO_IOMAP=all
cd tests/bin/Release
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a -s "-screen 0 1280x900x24" mono "$runner" FennoZa.Tests.dll -noappdomain "$@"
fi
exec mono "$runner" FennoZa.Tests.dll -noappdomain "$@"
