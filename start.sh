#!/usr/bin/env bash
# Builds FennoZa, puts the user files in place where absent and starts the program under Mono
# (under Xvfb where there is no display), with the stand-in of the vendor's web site
# (stubs/vendor-server) on this machine: http_proxy points the program at it.
set -e
cd "$(dirname "$0")"
dotnet build src/FennoZa.vbproj -c Release -nologo -v q
dotnet build stubs/vendor-server/vendor-server.vbproj -c Release -nologo -v q
bash src/bin/Release/install.sh
port="${VENDOR_PORT:-18080}"
mono stubs/vendor-server/bin/Release/net48/vendor-server.exe "$port" "$HOME/Velvelix/vendor" &
trap 'kill $! 2> /dev/null' EXIT
export MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit http_proxy="http://127.0.0.1:$port" FONTCONFIG_FILE="$PWD/src/fonts.conf"
cd src/bin/Release
# The restart that Options asks for ends this process and starts the program anew: the display and
# the stand-in stay until that one has ended too.
run='mono FennoZa.exe "$@"; while pgrep -f "^[^ ]*mono[^ ]* [^ ]*FennoZa\.exe" > /dev/null; do sleep 1; done'
if [ -z "$DISPLAY" ]; then
  xvfb-run -a -s "-screen 0 1280x900x24" bash -c "$run" bash "$@"
else
  bash -c "$run" bash "$@"
fi
