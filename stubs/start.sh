#!/usr/bin/env bash
# Starts the program the README way: seeds Config.xml from stubs/Config.sample.xml where there is
# none (reader on 127.0.0.1, admin password "portal"), then runs Scanning-Portal.exe with mono.
set -eu
here=$(cd "$(dirname "$0")/.." && pwd)
conf="/usr/share/CabineTrack/Zenvilix Scanning Portal"
mkdir -p "$conf"
[ -f "$conf/Config.xml" ] || cp "$here/stubs/Config.sample.xml" "$conf/Config.xml"
exec mono "$here/src/bin/Debug/net48/Scanning-Portal.exe" "$@"
