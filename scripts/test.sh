#!/usr/bin/env bash
# Builds NoudockReport and its tests and runs them with NUnit's console under Mono and Xvfb, with
# CUPS and its PDF queue running. The result is written to TestResult.xml.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
dotnet build tests/NoudockReport.Tests/NoudockReport.Tests.vbproj
console="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')/nunit.consolerunner/3.16.3/tools/nunit3-console.exe"
export MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$console" tests/NoudockReport.Tests/bin/Debug/net48/NoudockReport.Tests.dll --result=TestResult.xml --noheader
