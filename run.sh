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
  test) cmd=(mono "$win64/xunit.console.exe" "$win64/AlreRo.Tests.dll" "$win64/Inventor.Tests.dll" -parallel none -noshadow "$@") ;;
  *) cmd=(mono "$win64/$what.exe" "$@") ;;
esac
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a "${cmd[@]}"; else exec "${cmd[@]}"; fi
