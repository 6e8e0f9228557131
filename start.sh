#!/usr/bin/env bash
# Installs what is missing, builds the program and starts it (under Xvfb when there is no display).
set -e
cd "$(dirname "$0")"
bash setup.sh
dotnet build src/part.vbproj
if [ -n "$DISPLAY" ]; then
  mono src/bin/Debug/net48/part.exe
else
  xvfb-run -a mono src/bin/Debug/net48/part.exe
fi
