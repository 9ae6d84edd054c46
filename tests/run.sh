#!/bin/bash
# Builds the meter, kernel32 and gdi32 stand-ins, the program and its tests, and runs the tests under Xvfb.
set -e
cd "$(dirname "$0")/.."
gcc -shared -fPIC -O2 -o stubs/libftd2xx.so stubs/ftd2xx.c -lpthread
gcc -shared -fPIC -O2 -o stubs/libkernel32.so stubs/kernel32.c
gcc -shared -fPIC -O2 -o stubs/libgdi32.so stubs/gdi32.c
dotnet build tests/OPM150.Tests.vbproj -c Release -nologo -v q
export MONO_IOMAP=all
status=0
timeout 1200 xvfb-run -a -s "-screen 0 1024x768x24" mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe" \
    tests/bin/Release/net48/OPM150.Tests.dll --inprocess --result=tests/bin/TestResult.xml || status=$?
sed -n 's/.*<test-run [^>]* passed="\([0-9]*\)" failed="\([0-9]*\)".*/\1 passed, \2 failed/p' tests/bin/TestResult.xml
exit $status
