#!/bin/sh
# Starts Update under Mono from a stand-in install media folder (made by media.sh), inside Xvfb
# when there is no display. Usage: start.sh [FOLDER] [64|32]   (default /tmp/update-media, 64)
set -e
here=$(cd "$(dirname "$0")" && pwd)
media=${1:-/tmp/update-media}
sh "$here/media.sh" "$media" "${2:-64}"
cd "$media"
export PATH="$media/bin:$PATH" MONO_REGISTRY_PATH="$media/registry" MONO_IOMAP=all
run="mono $here/../../Update/src/bin/Debug/net48/Update.exe"
if [ -n "$DISPLAY" ]; then exec $run; else exec xvfb-run -a $run; fi
