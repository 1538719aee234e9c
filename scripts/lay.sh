#!/usr/bin/env bash
# Lays the runtime files (runtime/) and the built program beside each other in one root folder:
#   <root>/bin (quateRen.exe and its libraries), <root>/conf, <root>/xml, ... as the code's paths expect.
# Usage: scripts/lay.sh [root]   (default: out/run). The program is copied anew; runtime files already
# there are kept, since the program writes to them (masters, recovery flags, licences): remove the root to reset it.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
root=${1:-${AE_RUN_DIR:-$top/out/run}}
mkdir -p "$root/bin"
cp -rn "$top/runtime/." "$root/"
bin="$top/004_quateRen/src/bin/Debug"
[ -n "$AE_BUILD_DIR" ] && bin="$AE_BUILD_DIR/bin/quateRen/Debug"
cp -r "$bin/." "$root/bin/"
# the BMS menu (process 2, 004_quateRen/bms) runs from the same bin
bms="$top/004_quateRen/bms/bin/Debug"
[ -n "$AE_BUILD_DIR" ] && bms="$AE_BUILD_DIR/bin/IT2BmsMenu/Debug"
[ -d "$bms" ] && cp -r "$bms/." "$root/bin/"
# the scheduled receive (004_quateRen/scheduler), which the system scheduler starts with a chain code
sched="$top/004_quateRen/scheduler/bin/Debug"
[ -n "$AE_BUILD_DIR" ] && sched="$AE_BUILD_DIR/bin/IT2Scheduler/Debug"
[ -d "$sched" ] && cp -r "$sched/." "$root/bin/"
# the browser stand-in (stubs/IExplore) where quateRenGM looks for it under Mono: bin/Internet Explorer/IExplore.exe
ie="$top/stubs/IExplore/bin/Debug"
[ -n "$AE_BUILD_DIR" ] && ie="$AE_BUILD_DIR/bin/IExplore/Debug"
[ -f "$ie/IExplore.exe" ] && mkdir -p "$root/bin/Internet Explorer" && cp "$ie/IExplore.exe" "$root/bin/Internet Explorer/"
nd="$top/IT2newDisp/bin/Debug"   # the progress display, started by the screens from R\bin
[ -n "$AE_BUILD_DIR" ] && nd="$AE_BUILD_DIR/bin/IT2newDisp/Debug"
[ -f "$nd/IT2newDisp.exe" ] && cp "$nd/IT2newDisp.exe" "$root/bin/"
# the database named by AE_DB_CONF (as scripts/db.sh uses it), else the shipped one
[ -n "$AE_DB_CONF" ] && cp "$AE_DB_CONF" "$root/conf/IT2DBConf.xml"
mkdir -p "$root/wk"
echo "$root"
