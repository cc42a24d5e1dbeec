#!/usr/bin/env bash
# Builds FennoZa, puts the user files in place where absent and starts the program under Mono
# (under Xvfb where there is no display).
set -e
cd "$(dirname "$0")"
dotnet build src/FennoZa.vbproj -c Release -nologo -v q
bash src/bin/Release/install.sh
export MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit
cd src/bin/Release
if [ -z "$DISPLAY" ]; then
  exec xvfb-run -a -s "-screen 0 1280x900x24" mono FennoZa.exe "$@"
fi
exec mono FennoZa.exe "$@"
