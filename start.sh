#!/bin/sh
# Starts one program of the suite under Mono, inside Xvfb when there is no display, with the
# stand-ins of stubs/ it needs (build.sh builds them first).
#   start.sh update [FOLDER] [64|32]  Update, from a stand-in install media folder (stubs/update)
#   start.sh ploterserv               PloterServ; its FileZilla folder is stubs/filezilla/bin/FileZilla Server
#   start.sh useriface                UserIface
cd "$(dirname "$0")"
prog=$1; shift
sh build.sh >/dev/null || exit 1
export MONO_IOMAP=all
run=""
[ -n "${DISPLAY:-}" ] || run="xvfb-run -a -s \"-screen 0 1280x1024x24\""
case "$prog" in
  update) exec sh stubs/update/start.sh "$@" ;;
  ploterserv) eval exec $run env "'ProgramFiles(x86)=$PWD/stubs/filezilla/bin'" "PATH=$PWD/stubs/explorer:$PATH" \
      mono PloterServ/src/bin/Debug/net48/PloterServ.exe ;;
  useriface) eval exec $run mono UserIface/src/bin/Debug/net48/UserIface.exe ;;
  *) echo "usage: start.sh update|ploterserv|useriface" >&2; exit 2 ;;
esac
