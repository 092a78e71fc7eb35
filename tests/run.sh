#!/usr/bin/env bash
# Builds the whole solution and runs every test assembly under mono and a virtual display.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build RENBEBEX.slnx -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
set +e
xvfb-run -a env MONO_IOMAP=all mono "$runner" tests/*/bin/Debug/*.Tests.dll -noshadow -parallel none | tee /tmp/renbebex-tests.log
status=${PIPESTATUS[0]}
set -e
awk -F'[:,]' '/Total:/ { for (i = 1; i < NF; i++) { if ($i ~ /Total/) t += $(i+1); if ($i ~ /Failed/) f += $(i+1); if ($i ~ /Errors/) e += $(i+1) } }
  END { printf "%d passed, %d failed\n", t - f, f + e }' /tmp/renbebex-tests.log
exit $status
