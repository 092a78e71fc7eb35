#!/usr/bin/env bash
# Builds the whole solution and runs each test assembly in its own mono process on a virtual display.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build RENBEBEX.slnx -nologo -v q || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
status=0
: > /tmp/renbebex-tests.log
# A run that ends with no summary (mono aborting in libgdiplus' font clean-up now and then) is run once more.
for tests in tests/*/bin/Debug/*.Tests.dll; do
  for try in 1 2; do
    xvfb-run -a timeout -s KILL 300 env MONO_IOMAP=all mono "$runner" "$tests" -noshadow -noappdomain -parallel none 2>&1 | tee /tmp/renbebex-run.log
    rc=${PIPESTATUS[0]}
    cat /tmp/renbebex-run.log >> /tmp/renbebex-tests.log
    grep -q 'Total:' /tmp/renbebex-run.log && break
  done
  [ "$rc" = 0 ] || status=1
done
awk -F'[:,]' '/Total:/ { for (i = 1; i < NF; i++) { if ($i ~ /Total/) t += $(i+1); if ($i ~ /Failed/) f += $(i+1); if ($i ~ /Errors/) e += $(i+1) } }
  END { printf "%d passed, %d failed\n", t - f - e, f + e }' /tmp/renbebex-tests.log
exit $status
