#!/usr/bin/env bash
# Stand-in for the USB stick and for Windows drive letters (not part of the program).
# The program takes its drive from the first character of its own path, "/" here, so its
# drive root is "/:\". This script makes FOLDER that stick: FOLDER is bind-mounted on the
# directory "/:" (file access through "/:/...", and the program's own path stays "/:/...", which
# a symlink would not keep) and on the directory "/:\" (so Mono's DriveInfo lists a ready drive
# "/:\"). It copies the built program into FOLDER and starts it
# as `mono /:/PendriveReminder.exe` from "/:", under Xvfb (with openbox, the window manager
# that minimizes and restores) where no DISPLAY is set.
# Taking the stick out: umount "/:" && rmdir "/:".
# Usage: stubs/stick.sh [FOLDER] [-- program arguments]; STICK_NO_START=1 only makes the stick.
set -euo pipefail
here=$(cd "$(dirname "$0")/.." && pwd)
stick=${HOME}/pendrive-stick
if [ $# -gt 0 ] && [ "$1" != "--" ]; then stick=$1; shift; fi
[ "${1:-}" = "--" ] && shift
mkdir -p "$stick"
stick=$(cd "$stick" && pwd)
for dir in "/:" '/:\'; do
  if [ -L "$dir" ]; then rm "$dir"; fi
  mkdir -p "$dir"
  while mountpoint -q "$dir"; do umount "$dir"; done
  mount --bind "$stick" "$dir"
done
# The program is copied over; the stick's own Config.xml, once there, is kept.
find "$here"/src/bin/Debug/net48 -mindepth 1 -maxdepth 1 ! -name Config.xml -exec cp -r {} "$stick"/ \;
cp -n "$here"/src/bin/Debug/net48/Config.xml "$stick"/
[ -n "${STICK_NO_START:-}" ] && exit 0
cd "/:"
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1024x768x24 >/dev/null 2>&1 &
  export DISPLAY=:99
  sleep 1
  openbox >/dev/null 2>&1 &
fi
exec mono /:/PendriveReminder.exe "$@"
