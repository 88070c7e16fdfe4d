#!/bin/bash
# Builds the stand-ins and every project, then runs every test (under Xvfb, for the window's).
set -eo pipefail
cd "$(dirname "$0")"
make -C stubs
dotnet build Sys.slnx
runner=$(dotnet msbuild tests/CsTests/CsTests.csproj -getProperty:XunitConsole48Path | tr '\\' /)
export LD_LIBRARY_PATH="$PWD/stubs/lib"
status=0
xvfb-run -a mono "$runner" tests/*/bin/Debug/net48/*Tests.dll | tee test.log || status=$?
grep 'Total:' test.log | awk -F'[:,]' '{t+=$2; e+=$4; f+=$6; s+=$8} END {print t-e-f-s " passed, " e+f " failed, " s " skipped"}'
exit $status
