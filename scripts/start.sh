#!/usr/bin/env bash
# Starts quateRen/AE as its users start it: database up with the schema, runtime files laid beside
# the build, the EDI server stand-in, then quateRen.exe under Mono (on $DISPLAY, or on a virtual display when there is none).
# Usage: scripts/start.sh [chain code]
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
[ -f "$top/004_quateRen/src/bin/Debug/quateRen.exe" ] || dotnet build "$top/AE.sln" -nologo -v:q
bash "$top/scripts/db.sh" start
root=$(bash "$top/scripts/lay.sh")
# Each chain's own EDI server stand-in (stubs/EdiServer) on 127.0.0.1, at the port that the run's xml/<chain>/COMM_SETTING.xml
# names (default 18900), rooted at out/edi/<chain>, unless a server listens there already.
for conf in "$root"/xml/*/COMM_SETTING.xml; do
  port=$(sed -n 's:.*<PORT>\(.*\)</PORT>.*:\1:p' "$conf" | head -1)
  if ! (exec 3<>"/dev/tcp/127.0.0.1/${port:=18900}") 2>/dev/null; then
    (mono "$top/stubs/EdiServer/bin/Debug/EdiServer.exe" "${AE_EDI_ROOT:-$top/out/edi}/$(basename "$(dirname "$conf")")" "$port" >/dev/null 2>&1 &)
  fi
done
export MONO_IOMAP=all LANG=ja_JP.UTF-8
cd "$root/bin"
if [ -n "$DISPLAY" ]; then exec mono quateRen.exe "$@"; fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono quateRen.exe "$@"
