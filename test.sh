#!/bin/bash
# Builds everything into out/ and runs every test under Mono.
set -e
cd "$(dirname "$0")"
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH"
dotnet build 001_cprb/tests -o out/cprb-tests
mono "$runner/xunit.console.exe" out/cprb-tests/CprbTests.dll < /dev/null
