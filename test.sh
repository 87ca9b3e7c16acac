#!/bin/sh
# Builds both programs and the tests, then runs the tests of each program in a process of its own,
# as each program runs alone. Needs a display (DISPLAY) and Mono.
export LANG=de_DE.UTF-8 MONO_IOMAP=all
cd "$(dirname "$0")" && dotnet build DAV.slnx || exit 1
out=Tests/bin/Debug/net48
mono $out/xunit.console.exe $out/DAVTests.dll -parallel none -class DAVTests.DAVerzeugenTests || exit 1
mono $out/xunit.console.exe $out/DAVTests.dll -parallel none -class DAVTests.PruefungTests
