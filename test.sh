#!/usr/bin/env bash
# Builds every project, then runs all tests under Mono; the last line is "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"
dotnet build ImonVFD.slnx -nologo -v q || exit 1
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
log=$(mktemp)
xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    mediacenter/tests/bin/Debug/net48/interop.mediacenter.Tests.dll \
    ImonVFD/tests/bin/Debug/net48/ImonVFD.Tests.dll -parallel none | tee "$log"
status=$?
echo
grep -o 'Total: *[0-9]*, Errors: *[0-9]*, Failed: *[0-9]*, Skipped: *[0-9]*' "$log" | tr -dc '0-9 \n' |
    awk '{ passed += $1 - $2 - $3 - $4; failed += $2 + $3 } END { printf "%d passed, %d failed\n", passed, failed }'
rm -f "$log"
exit $status
