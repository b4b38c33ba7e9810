#!/bin/bash
# Builds everything into out/ and runs every test under Mono.
set -e
cd "$(dirname "$0")"
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH" TMPDIR="$PWD/out/tmp"
rm -rf "$TMPDIR" && mkdir -p "$TMPDIR"
dotnet build cprb/tests -o out/cprb-tests
mono "$runner/xunit.console.exe" out/cprb-tests/CprbTests.dll < /dev/null
# The editor's tests run from a copy of the runner beside vediriptor.exe, so that
# Application.StartupPath finds words\ and cprb.exe; MONO_PATH lets the cprb.exe that Run starts
# find its libraries.
dotnet build VEdiriptor/tests -o out/editor-tests
cp "$runner"/* out/editor-tests/
MONO_PATH="$PWD/out/editor-tests" xvfb-run -a mono out/editor-tests/xunit.console.exe out/editor-tests/EditorTests.dll < /dev/null
