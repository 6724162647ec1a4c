#!/bin/bash
# Builds TalraRa, Unin, the stand-ins and the tests, then runs every test with Mono under a
# virtual X display, in a scratch home folder with the Windows host stand-ins (stubs/windows-host.sh).
set -e
cd "$(dirname "$0")"
dotnet build stubs/reg/reg.vbproj -nologo -v q
dotnet build stubs/updateserver/updateserver.vbproj -nologo -v q
dotnet build tests/Tests.vbproj -nologo -v q
export HOME=$(mktemp -d)
# A temp folder of its own: the full scan gathers the temp folder.
export TMPDIR=$HOME/tmp
mkdir -p $TMPDIR
. stubs/windows-host.sh
log=$HOME/xunit.log
# TalraRa's guard threads keep the runner's process alive after its summary: the run ends there.
# The run waits until the display answers (xvfb-run may start it before Xvfb takes connections).
setsid xvfb-run -a -s "-screen 0 1280x800x24" sh -c 'for i in $(seq 50); do xdotool getdisplaygeometry >/dev/null 2>&1 && break; sleep 0.2; done
    exec mono tests/bin/Debug/net48/xunit.console.exe tests/bin/Debug/net48/Tests.dll -noappdomain "$@"' sh "$@" > "$log" 2>&1 &
pid=$!
until grep -q "Total: .*Time:" "$log" || ! kill -0 $pid 2>/dev/null; do sleep 1; done
sleep 1
kill -- -$pid 2>/dev/null || true
grep -v "^  at \|XGetInputFocus\|ThreadAbortException" "$log"
grep -qE "Total: [0-9]+, Errors: 0, Failed: 0" "$log"
