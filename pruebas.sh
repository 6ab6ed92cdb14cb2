#!/usr/bin/env bash
# Builds the solution and runs every test under Mono, with Xvfb for the forms.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  pgrep -f "Xvfb :99" >/dev/null || { Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 1; }
fi
dotnet build Gestion.sln -v q -nologo
dotnet test Gestion.sln --no-build -nologo 2>&1 | tee /tmp/pruebas.log
grep -E '^(Passed|Failed)!' /tmp/pruebas.log | sed -E 's/.*Failed: +([0-9]+), Passed: +([0-9]+).*/\2 \1/' \
  | awk '{p+=$1; f+=$2} END {print p " passed, " f " failed"; exit (f > 0)}'
