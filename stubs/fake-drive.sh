#!/usr/bin/env bash
# Stand-in for a Windows system drive. Lays out in DIR, a throwaway folder, the folders that the
# program reads, a link for each other spelling that the code uses for one of them (Windows folds
# case, Linux does not), and a Mono registry (HKLM in DIR/Registry, HKCU under the user's home) with
# the keys that every Windows has and the code reads. Then prints the environment variables that
# the code reads, in each spelling it reads, pointed into DIR: one NAME=VALUE a line.
# Usage: fake-drive.sh DIR [USER]
set -e
drive=$(realpath -m "${1:?usage: fake-drive.sh DIR [USER]}")
user=${2:-user}
profile="$drive/Users/$user"
home="$drive/Program Files/Adware-Removal-Tool"
mkdir -p "$drive/Program Files" "$drive/Program Files (x86)" "$drive/ProgramData" "$drive/\$Recycle.bin" \
  "$profile/Desktop" "$profile/AppData/Roaming" "$profile/AppData/Local/Temp" "$drive/Users/Public/Desktop" \
  "$drive/Windows/Tasks" "$drive/Windows/System32/drivers/etc" "$home/Reports"
[ -e "$drive/Windows/System32/drivers/etc/hosts" ] || printf '127.0.0.1       localhost\n' > "$drive/Windows/System32/drivers/etc/hosts"
ln -sfn "Program Files" "$drive/program files"
ln -sfn "Program Files (x86)" "$drive/program files (x86)"
ln -sfn AppData "$profile/Appdata"
ln -sfn Desktop "$profile/desktop"
ln -sfn Desktop "$drive/Users/Public/desktop"
ln -sfn Reports "$home/reports"
# Mono keeps a key as a folder, its name lower-cased.
machine="$drive/Registry/LocalMachine/software/microsoft/windows/currentversion"
user_keys="$profile/.mono/registry/CurrentUser/software/microsoft"
mkdir -p "$machine/uninstall" "$machine/run" "$user_keys/windows/currentversion/run" "$user_keys/internet explorer/main"
cat <<VARIABLES
homedrive=$drive
HomeDrive=$drive
userprofile=$profile
temp=$profile/AppData/Local/Temp
appdata=$profile/AppData/Roaming
Appdata=$profile/AppData/Roaming
programdata=$drive/ProgramData
public=$drive/Users/Public
ALLUSERSPROFILE=$drive/ProgramData
HOME=$profile
MONO_REGISTRY_PATH=$drive/Registry
VARIABLES
