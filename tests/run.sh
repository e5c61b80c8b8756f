#!/bin/bash
# Builds each test project and runs its tests with the xunit console runner under mono.
set -e
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
export PATH="$PWD/stubs:$PATH"
# A fresh user folder each run, filled from the program's data files.
export XDG_DATA_HOME=$(mktemp -d)
RUNNER=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48

run() {  # run <project folder> <test dll name>
    dotnet build "tests/$1" -nologo -v q
    out="tests/$1/bin/Debug/net48"
    cp "$RUNNER"/* "$out"/
    (cd "$out" && xvfb-run -a mono xunit.console.exe "$2" -parallel none)
}

dotnet build Nexus/example -nologo -v q
run Nexus.Tests Nexus.Tests.dll
run FC_GUI.Tests FC_GUI.Tests.dll
