#!/bin/sh
# Builds the program, its stand-ins and the tests, starts the printer stand-in, and runs the tests
# under Mono on a virtual display.
set -e
cd "$(dirname "$0")/.."
sh stubs/build-sldworks.sh
sh stubs/printer.sh
dotnet build tests/Tests.vbproj -nologo -v q
export MONO_IOMAP=all PLOTTER_OUTPUT="${PLOTTER_OUTPUT:-/tmp/plotter-output.txt}"
rc=0
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/net48/Tests.dll -appdomains denied || rc=$?
# The SolidWorks process stand-ins that the tests started end with them.
pkill -x SLDWORKS || true
exit $rc
