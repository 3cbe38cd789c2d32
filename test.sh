#!/usr/bin/env bash
# The README's test command: installs what is missing, builds, starts MariaDB and the SQL Server
# stand-in, runs the tests under Xvfb, stops the services, prints "N passed, N failed".
set -uo pipefail
ROOT=$(cd "$(dirname "$0")" && pwd); cd "$ROOT"
source scripts/services.sh
services_install || exit 1
export MONO_IOMAP=all LANG=${LANG:-C.UTF-8} DOTNET_CLI_UI_LANGUAGE=en VSLANG=1033
dotnet build Plantafel4.sln -nologo -v q 2>&1 | tee "$RUN.build.log" | grep -E ' error |Warn|Error' | grep -v warning | tail -40
rc=${PIPESTATUS[0]}
[ "$rc" = 0 ] || { echo "build failed"; echo "0 passed, 1 failed"; exit 1; }
services_start || { echo "services failed"; services_stop; echo "0 passed, 1 failed"; exit 1; }
trap services_stop EXIT
mkdir -p "$RUN"; : >"$RUN/test.log"; rc=0
# each test class in its own test host, so that windows, timers or a hang of one class cannot reach another
for cls in $(grep -hoE '^\s*(Public |Friend )?(NotInheritable )?Class [A-Za-z0-9_]+Tests\b' tests/Plantafel4.Tests/*.vb | awk '{print $NF}' | sort -u); do
  xvfb-run -a -s "-screen 0 1280x1024x24" dotnet test tests/Plantafel4.Tests --no-build -nologo \
    --filter "FullyQualifiedName~Plantafel4.Tests.$cls." --logger "console;verbosity=normal" --blame-hang-timeout 180s "$@" 2>&1 | tee -a "$RUN/test.log"
  [ "${PIPESTATUS[0]}" = 0 ] || rc=1
done
awk '/^ +Passed [A-Za-z]/{p++} /^ +Failed [A-Za-z]/{f++} /Test Run Aborted/{f++} END{printf "%d passed, %d failed\n", p, f}' "$RUN/test.log"
exit $rc
