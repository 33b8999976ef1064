#!/usr/bin/env bash
# Builds everything (the program, its stand-ins, the tests) and runs all tests under Mono.
# Ends on the line "N passed, N failed"; exits non-zero when a test fails.
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/FTPClient20.Tests/FTPClient20.Tests.vbproj
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
cd tests/FTPClient20.Tests/bin/Debug/net48
rm -f results.xml
rc=0
MONO_IOMAP=all timeout 900 xvfb-run -a mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  FTPClient20.Tests.dll -noappdomain -xml results.xml || rc=$?
count() { grep -o "<assembly [^>]* $1=\"[0-9]*\"" results.xml | sed 's/.*="\([0-9]*\)"/\1/'; }
if [ -f results.xml ]; then
  echo "$(count passed) passed, $(count failed) failed"
else
  echo "0 passed, 1 failed"
  [ "$rc" -ne 0 ] || rc=1
fi
exit "$rc"
