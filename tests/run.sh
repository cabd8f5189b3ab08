#!/usr/bin/env bash
# Builds SP and its tests, then runs the tests under mono in a virtual display.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/SP.Tests/SP.Tests.vbproj -c Release -nologo -v q -clp:ErrorsOnly
out=tests/SP.Tests/bin/Release/net48
# The runner sits beside the tests so that Application.StartupPath is the folder of SP.exe.
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/* "$out"/
cd "$out"
set +e
MONO_IOMAP=all xvfb-run -a mono xunit.console.exe SP.Tests.dll -parallel none -noshadow -xml results.xml "$@"
rc=$?
python3 -c "
import xml.etree.ElementTree as E
a=E.parse('results.xml').getroot().find('assembly')
print('%s passed, %s failed, %s skipped' % (a.get('passed'), a.get('failed'), a.get('skipped')))"
exit $rc
