#!/bin/bash
# Builds TalraRa, Unin and the tests, then runs every test with Mono under a virtual X display.
set -e
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj -nologo
xvfb-run -a env MONO_IOMAP=all mono tests/bin/Debug/net48/xunit.console.exe tests/bin/Debug/net48/Tests.dll "$@"
