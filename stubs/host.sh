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
if [ -z "$DISPLAY" ]; then
  Xvfb :77 -screen 0 1024x768x24 -nolisten tcp 2>/dev/null &
  servers="$servers $!"
  export DISPLAY=:77
fi
trap 'kill $servers 2>/dev/null' EXIT
for _ in $(seq 50); do
  (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null && [ -e /tmp/.X11-unix/X${DISPLAY#:} ] && break
  sleep 0.2
done
"$@"
