#!/usr/bin/env bash
# Installs what is missing (Mono, Xvfb, openbox), builds both parts and runs all tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v openbox >/dev/null || [ ! -f /usr/lib/mono/4.5/Mono.Data.Sqlite.dll ]; then
  apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb xauth openbox
fi
status=0; passed=0; failed=0
for t in 001_NonUrlCheck/tests/NonUrlCheck.Tests.vbproj 002_passwordmemo/tests/passwordmemo.Tests.vbproj; do
  dotnet build "$t" -nologo -v q
  runner=$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472" -name xunit.console.exe | head -n 1)
  dll="$(dirname "$t")/bin/Debug/net48/$(basename "$t" .vbproj).dll"
  # passwordmemo's forms are left to the process's end, not to an app domain's unloading; a window
  # manager on the display lets its window minimize to the tray.
  flags=""; [[ $t == 002_* ]] && flags="-noappdomain"
  total=""
  MONO_IOMAP=all timeout 1200 xvfb-run -a bash -c 'openbox & sleep 2; mono "$@"' - "$runner" "$dll" $flags | tee /tmp/xunit.out || status=1
  read -r total fails < <(sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \3/p' /tmp/xunit.out | tail -n 1) || true
  [ -n "${total:-}" ] || status=1
  passed=$((passed + ${total:-0} - ${fails:-0})); failed=$((failed + ${fails:-0}))
done
dotnet build 001_NonUrlCheck/example/NonUrlCheckExample.vbproj -nologo -v q
dotnet build 002_passwordmemo/src/passwordmemo.vbproj -nologo -v q
echo "tests: $passed passed, $failed failed"
exit $status
