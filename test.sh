#!/usr/bin/env bash
# Installs what is missing (Debian's mono-devel and xvfb), builds, and runs the tests under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
need=()
command -v mono >/dev/null 2>&1 || need+=(mono-devel)
command -v xvfb-run >/dev/null 2>&1 || need+=(xvfb)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi
export MONO_IOMAP=all
log=$(mktemp)
set +e
run() { xvfb-run -a dotnet test tests/SELVEVEL.Tests/SELVEVEL.Tests.vbproj --blame-hang-timeout 10m --blame-hang-dump-type none "$@" 2>&1 | tee "$log"; rc=${PIPESTATUS[0]}; }
run
# Mono's native side can, rarely, crash the test host ("double free or corruption"): run once more.
if grep -q "Test host process crashed" "$log"; then run --no-build; fi
set -e
line=$(grep -E "Failed: +[0-9]+, Passed: +[0-9]+" "$log" | tail -n 1 || true)
if [ -n "$line" ]; then
  f=$(sed -E 's/.*Failed: +([0-9]+).*/\1/' <<<"$line"); p=$(sed -E 's/.*Passed: +([0-9]+).*/\1/' <<<"$line")
  echo "$p passed, $f failed"
fi
exit "$rc"
