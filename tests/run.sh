#!/usr/bin/env bash
# Builds everything and runs every test under Mono; prints "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build ValneRioiPoint.slnx -nologo -v q || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
out=tests/bin/Debug/net48
# No AppDomain: results.xml is written before Mono tears the test code down (a font finalizer may crash there).
# The runner runs from the tests' folder, so that stays their base directory.
# No crash report (it can hang), a kill if the runner ignores SIGTERM, and no earlier results left to read.
cp "${runner%/*}"/xunit.* "$out/"
rm -f "$out/results.xml"
MONO_DEBUG=no-gdb-backtrace timeout -k 30 1800 mono "$out/xunit.console.exe" "$out/ValneRioiPoint.Tests.dll" -parallel none -noshadow -noappdomain -xml "$out/results.xml" "$@"
total=$(grep -o 'total="[0-9]*"' "$out/results.xml" | head -1 | tr -dc 0-9)
failed=$(grep -o 'failed="[0-9]*"' "$out/results.xml" | head -1 | tr -dc 0-9)
echo "$((total - failed)) passed, $failed failed"
[ "${total:-0}" -gt 0 ] && [ "${failed:-1}" -eq 0 ]
