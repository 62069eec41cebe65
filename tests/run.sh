#!/usr/bin/env bash
# Builds the program and its tests and runs them under Mono from a stand-in stick (a temporary
# folder made "/:" by stubs/stick.sh), as the xunit console runner placed on that stick, so the
# program's own code finds its drive "/" and its Config.xml next to the running exe.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$top/tests/PendriveReminder.Tests.vbproj" -nologo -v q
stick=$(mktemp -d)
STICK_NO_START=1 bash "$top/stubs/stick.sh" "$stick"
cp -r "$top"/tests/bin/Debug/net48/. "$stick"/
cp -r "$HOME"/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/. "$stick"/
cleanup() { cd /; umount -l "/:" '/:\'; rmdir "/:"; rm -rf "$stick"; [ -z "${xvfb:-}" ] || kill "$xvfb"; }
trap cleanup EXIT
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :98 -screen 0 1024x768x24 >/dev/null 2>&1 &
  xvfb=$!
  export DISPLAY=:98
  sleep 1
  openbox >/dev/null 2>&1 &
  sleep 1
fi
export USERPROFILE=$stick/Recent
mkdir -p "$USERPROFILE"
cd "/:"
set +e
MONO_IOMAP=all timeout 600 mono /:/xunit.console.exe /:/PendriveReminder.Tests.dll -noappdomain -parallel none -noshadow "$@" | tee "$stick/xunit.log"
rc=${PIPESTATUS[0]}
set -e
summary=$(grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$stick/xunit.log" | tail -1) || {
  echo "0 passed, 1 failed (the runner ended before its summary)"
  exit 1
}
read -r total errors failed skipped <<<"$(echo "$summary" | grep -oE '[0-9]+' | tr '\n' ' ')"
echo "${total:-0} tests: $(( ${total:-0} - ${failed:-0} - ${skipped:-0} )) passed, $(( ${failed:-0} + ${errors:-0} )) failed"
exit $rc
