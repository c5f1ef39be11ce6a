#!/bin/sh
# Builds everything and runs the tests (xunit under Mono, in a virtual X display). The tests run in the runner's own
# AppDomain (-noappdomain), so that their ProcessExit handler (tests/Ambiente.vb) runs before the runtime shuts down.
set -e
cd "$(dirname "$0")"
dotnet build EnsinoBasico.sln -nologo -v q
export MONO_IOMAP=all
rc=0
# An X display of its own, on the first number with no lock file; its server is waited for at the end, so that the
# next run is not given the number of a server that is still shutting down.
n=99
while [ -e /tmp/.X$n-lock ]; do n=$((n + 1)); done
Xvfb :$n -screen 0 1280x1024x24 -nolisten tcp 2>/dev/null &
xvfb=$!
while [ ! -e /tmp/.X11-unix/X$n ] && kill -0 $xvfb 2>/dev/null; do sleep 0.1; done
DISPLAY=:$n mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/net48/Inovar.Tests.dll -noappdomain > tests/bin/xunit.out 2>&1 || rc=$?
kill $xvfb
wait $xvfb || true
cat tests/bin/xunit.out
awk '/Total:/ { gsub(",", ""); print ($3 - $5 - $7 - $9) " passed, " ($5 + $7) " failed" }' tests/bin/xunit.out
exit $rc
