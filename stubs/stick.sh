#!/usr/bin/env bash
# Stand-in for the USB stick and for Windows drive letters (not part of the program).
# The program takes its drive from the first character of its own path, "/" here, so its
# drive root is "/:\". This script makes FOLDER that stick: FOLDER is bind-mounted on the
# directory "/:" (file access through "/:/...", and the program's own path stays "/:/...", which
# a symlink would not keep) and on the directory "/:\" (so Mono's DriveInfo lists a ready drive
# "/:\"). It copies the built program into FOLDER and starts it
# as `mono /:/PendriveReminder.exe` from "/:", under Xvfb (with openbox, the window manager
# that minimizes and restores) where no DISPLAY is set.
# Taking the stick out: umount -l "/:" && rmdir "/:".
# Usage: stubs/stick.sh [FOLDER] [-- program arguments]; STICK_NO_START=1 only makes the stick.
set -euo pipefail
here=$(cd "$(dirname "$0")/.." && pwd)
stick=${HOME}/pendrive-stick
if [ $# -gt 0 ] && [ "$1" != "--" ]; then stick=$1; shift; fi
[ "${1:-}" = "--" ] && shift
mkdir -p "$stick"
stick=$(cd "$stick" && pwd)
dotnet build "$here/src" -nologo -v q >/dev/null
for dir in "/:" '/:\'; do
  if [ -L "$dir" ]; then rm "$dir"; fi
  mkdir -p "$dir"
  while mountpoint -q "$dir"; do umount -l "$dir"; done
  mount --bind "$stick" "$dir"
done
# The program is copied over; the stick's own Config.xml, once there, is kept.
find "$here"/src/bin/Debug/net48 -mindepth 1 -maxdepth 1 ! -name Config.xml -exec cp -r {} "$stick"/ \;
cp -n "$here"/src/bin/Debug/net48/Config.xml "$stick"/
[ -n "${STICK_NO_START:-}" ] && exit 0
for project in stubs/UpdateServer stubs/Autoupdate; do dotnet build "$here/$project" -nologo -v q >/dev/null; done
# The update server stand-in serves UPDATE_SITE (update.dat at UPDATE_VERSION, and the agent
# stand-in as Autoupdate.exe) on 127.0.0.1:UPDATE_PORT; http_proxy points the program at it.
site=${UPDATE_SITE:-$HOME/pendrive-update}
mkdir -p "$site"
cp "$here"/stubs/Autoupdate/bin/Debug/net48/Autoupdate.exe "$site"/
printf '%s|update.zip' "${UPDATE_VERSION:-2.0.0}" > "$site/update.dat"
port=${UPDATE_PORT:-8750}
mono "$here"/stubs/UpdateServer/bin/Debug/net48/UpdateServer.exe "$site" "$port" &
server=$!
trap 'kill $server' EXIT
export http_proxy=http://127.0.0.1:$port
# The Windows Recent folder stand-in: the program watches %USERPROFILE% on an OS it does not know.
export USERPROFILE=${USERPROFILE:-$HOME/pendrive-recent}
mkdir -p "$USERPROFILE"
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1024x768x24 >/dev/null 2>&1 &
  export DISPLAY=:99
  sleep 1
  openbox >/dev/null 2>&1 &
fi
cd "/:"
export MONO_IOMAP=all
mono /:/PendriveReminder.exe "$@"
