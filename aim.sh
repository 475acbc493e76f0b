#!/bin/bash
# Builds AIMXRKVB with its stand-ins, then runs its tests or starts it.
#   ./aim.sh test     build, then run the tests under Xvfb
#   ./aim.sh start    build, lay out run/ (the run database and the sample runs) and start the program there
set -e
cd "$(dirname "$0")"
out=src/bin/Debug/net48
tests=tests/bin/Debug/net48

build() {
    dotnet build tests/AIMXRKVB.Tests.vbproj -nologo -v quiet
    for dir in $out $tests; do
        gcc -std=c99 -O2 -shared -fPIC -o $dir/libMatLabXRK-2017-64-ReleaseU.so stubs/MatLabXRK.c
        mkdir -p $dir/data
        cp stubs/Max_Wackersdorf_a_0618.xrk $dir/data/
    done
}

# The code's C:/AIM_SPORT/... paths are relative to the working folder off Windows.
layout() {
    local aim=$1/C:/AIM_SPORT/RaceStudio2
    mkdir -p $aim/DATABASE $aim/DATA
    [ -f $aim/DATABASE/DrkTest_DB_20000.mdb ] || sqlite3 $aim/DATABASE/DrkTest_DB_20000.mdb < stubs/rundb.sql
    cp -n stubs/*.xrk $aim/DATA/
}

build
case "$1" in
test)
    # The runner sits beside the tests, so that Application.StartupPath is their folder; xunit runs
    # them there, where a fresh run layout awaits them.
    cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/* $tests/
    rm -rf $tests/C:
    layout $tests
    xvfb-run -a mono $tests/xunit.console.exe $tests/AIMXRKVB.Tests.dll -noshadow
    ;;
start)
    layout run
    cd run
    exec mono ../$out/AIMXRKVB.exe
    ;;
esac
