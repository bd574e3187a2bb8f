#!/usr/bin/env bash
# Builds the program and starts it on the Windows stand-in: a fake drive (fake-drive.sh) in DRIVE,
# a new throwaway folder unless given, with the WScript.Shell stand-in (WScript/) beside the exe,
# under host.sh.
# Usage: start.sh [DRIVE]
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/../src/AdwareRemovalToolv38.vbproj" -nologo -v q
dotnet build "$here/WScript/WScript.vbproj" -nologo -v q
out="$here/../src/bin/Debug/net48"
cp "$here/WScript/bin/Debug/net48/WScript.dll" "$out/"
drive=${1:-$(mktemp -d)}
while IFS='=' read -r name value; do export "$name=$value"; done < <(bash "$here/fake-drive.sh" "$drive")
echo "fake drive: $drive"
exec bash "$here/host.sh" mono "$out/AdwareRemovalToolv38.exe"
