#!/usr/bin/env bash
# Starts the desktop HelpDesk: MariaDB with the schema and first user (load.sh), then the program
# (build it first: dotnet build 001_Helpdesk/src/App.vbproj). Without a display it runs under xvfb-run.
# First login: empresa SUPORTE, login admin, senha admin.
set -eu
here="$(cd "$(dirname "$0")" && pwd)"
bash "$here/load.sh"
exe="$here/../../bin/App/HelpDesk.exe"
[ -f "$exe" ] || { echo "Build first: dotnet build 001_Helpdesk/src/App.vbproj" >&2; exit 1; }
export MONO_IOMAP=all
cd "$(dirname "$exe")"
if [ -n "${DISPLAY:-}" ]; then
  exec mono HelpDesk.exe "$@"
else
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono HelpDesk.exe "$@"
fi
