#!/usr/bin/env bash
# The README's start command: the same set-up as test.sh, then the program with the given arguments,
# on the DISPLAY given or under xvfb-run.   bash start.sh [-fehlteile] [-sp_…=@@@…]
set -uo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd); cd "$ROOT"
source scripts/services.sh
services_install || exit 1
export MONO_IOMAP=all LANG=${LANG:-de_DE.UTF-8}
dotnet build 007_Plantafel4/src/Plantafel4.vbproj -nologo -v q || exit 1
services_start || exit 1
trap services_stop EXIT
cd 007_Plantafel4/src/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then mono Plantafel4.exe "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24" mono Plantafel4.exe "$@"; fi
