#!/usr/bin/env bash
# Lays the runtime files (runtime/) and the built program beside each other in one root folder:
#   <root>/bin (quateRen.exe and its libraries), <root>/conf, <root>/xml, ... as the code's paths expect.
# Usage: scripts/lay.sh [root]   (default: out/run). Files the program wrote there are kept.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
root=${1:-${AE_RUN_DIR:-$top/out/run}}
mkdir -p "$root/bin"
cp -r "$top/runtime/." "$root/"
bin="$top/004_quateRen/src/bin/Debug"
[ -n "$AE_BUILD_DIR" ] && bin="$AE_BUILD_DIR/bin/quateRen/Debug"
cp -r "$bin/." "$root/bin/"
mkdir -p "$root/wk"
echo "$root"
