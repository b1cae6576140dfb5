#!/bin/sh
# Lays out a folder like Update's install media, filled with the stand-ins of this folder:
# installer.exe as both setup.exe, vcredist_x86.exe, the FileZilla Server installer and DPinst.exe;
# msiexec.exe (a script) in bin/ for PATH; empty .msi files; a throw-away certificate; and Mono
# registry values (for MONO_REGISTRY_PATH) for the .NET Framework key and the CPU identifier.
# Usage: media.sh FOLDER [64|32]  (64 also makes the " (x86)" folder Update looks for)
set -e
here=$(cd "$(dirname "$0")" && pwd)
media=$1
arch=${2:-64}
exe="$here/installer/bin/Debug/net48/installer.exe"
[ -f "$exe" ] || dotnet build "$here/installer/installer.vbproj" >/dev/null
mkdir -p "$media/UserIface" "$media/PloterServ" "$media/useriface" "$media/ploterserv/vcredist_x86" \
  "$media/ploterserv/instal" "$media/Plotter driver/32bit" "$media/Plotter driver/64bit" "$media/bin"
cp "$exe" "$media/UserIface/setup.exe"
cp "$exe" "$media/PloterServ/setup.exe"
cp "$exe" "$media/ploterserv/vcredist_x86/vcredist_x86.exe"
cp "$exe" "$media/ploterserv/instal/FileZilla_Server-0_9_40.exe"
cp "$exe" "$media/Plotter driver/32bit/DPinst.exe"
cp "$exe" "$media/Plotter driver/64bit/DPinst.exe"
cp "$here/msiexec.exe" "$media/bin/msiexec.exe"
touch "$media/useriface/SetupUserIface.msi" "$media/ploterserv/SetupPloterServ.msi"
[ -f "$media/Plotter driver/UltraWidePrinter.cer" ] || openssl req -x509 -newkey rsa:2048 -nodes -days 1 \
  -subj "/CN=Stand-in driver certificate" -keyout /dev/null -outform DER \
  -out "$media/Plotter driver/UltraWidePrinter.cer" 2>/dev/null
reg="$media/registry/LocalMachine"
mkdir -p "$reg/software/microsoft/net framework setup/ndp/v4" "$reg/hardware/description/system/centralprocessor/0"
if [ "$arch" = 64 ]; then id="Intel64 Family 6 Model 85"; mkdir -p "$media/ (x86)"; else id="x86 Family 6 Model 85"; rm -rf "$media/ (x86)"; fi
echo "<values><value name=\"Identifier\" type=\"string\">$id</value></values>" \
  > "$reg/hardware/description/system/centralprocessor/0/values.xml"
