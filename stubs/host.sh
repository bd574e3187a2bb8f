#!/usr/bin/env bash
# Stand-in for the rest of the Windows host, then runs COMMAND on it: MONO_IOMAP=all so that the
# code's backslashes work as separators; the update server's names pointed at this machine in
# /etc/hosts (added once); the FTP stand-in (ftp-server.py) serving ART_FTP_ROOT, a new throwaway
# folder unless set; Xvfb when no DISPLAY is set. Both servers end with COMMAND.
# Usage: host.sh COMMAND [ARGUMENTS...]
set -e
here=$(cd "$(dirname "$0")" && pwd)
export MONO_IOMAP=all
grep -q "updates-server\.example" /etc/hosts ||
  echo "127.0.0.1 updates-server.example www.updates-server.example" >> /etc/hosts
export ART_FTP_ROOT=${ART_FTP_ROOT:-$(mktemp -d)}
/usr/bin/python3 "$here/ftp-server.py" "$ART_FTP_ROOT" 2>/dev/null &
servers=$!
trap 'kill $servers 2>/dev/null; wait' EXIT
if [ -z "$DISPLAY" ]; then
  display=$(mktemp)
  Xvfb -displayfd 3 -screen 0 1024x768x24 -nolisten tcp 3>"$display" 2>/dev/null &
  servers="$servers $!"
  for _ in $(seq 100); do [ -s "$display" ] && break; sleep 0.1; done
  export DISPLAY=:$(cat "$display")
fi
for _ in $(seq 100); do (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null && break; sleep 0.1; done
"$@"
