#!/usr/bin/env bash
# Starts a host's runner (acad, Inventor, Revit) or the tests (test) from the bundle under Mono,
# in a virtual X display when none is set. UserProfile and ProgramData, which Windows sets,
# default to folders under out/home.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
win64="$here/out/AlreRo.bundle/Contents/Win64"
export MONO_IOMAP=all
export UserProfile="${UserProfile:-$here/out/home/User}"
export ProgramData="${ProgramData:-$here/out/home/ProgramData}"
mkdir -p "$UserProfile" "$ProgramData"
what="$1"; shift
case "$what" in
  test) cmd=(mono "$win64/xunit.console.exe" "$win64"/*.Tests.dll -parallel none -noshadow -appdomains denied "$@") ;;
  *) cmd=(mono "$win64/$what.exe" "$@") ;;
esac
[ -z "${DISPLAY:-}" ] && cmd=(xvfb-run -a "${cmd[@]}")
[ "$what" != test ] && exec "${cmd[@]}"
# The xunit console's summary, summed up as one plain closing line.
log="$(mktemp)"
set +e; "${cmd[@]}" 2>&1 | tee "$log"; rc=${PIPESTATUS[0]}; set -e
grep -o 'Total: *[0-9]*, Errors: *[0-9]*, Failed: *[0-9]*, Skipped: *[0-9]*' "$log" | tr -dc '0-9,\n' |
  awk -F, '{t+=$1; e+=$2; f+=$3; s+=$4} END {print t-e-f-s " passed, " f+e " failed, " s " skipped"}'
rm -f "$log"
exit $rc
