#!/bin/sh
# The project's commands (see README.md): test, setup, fenletix, example SCREEN.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all
case "$1" in
deps)
    command -v mono >/dev/null && command -v Xvfb >/dev/null && command -v cc >/dev/null ||
        { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb gcc; };;
test)
    sh tasks.sh deps
    [ -n "$DISPLAY" ] || { Xvfb :95 -screen 0 1280x1024x24 & export DISPLAY=:95; }
    for t in 001_WelreRo/tests; do
        dotnet build $t
        mono $t/bin/Debug/net48/xunit.console.exe $t/bin/Debug/net48/*.Tests.dll -noshadow
    done;;
setup)
    sh tasks.sh deps
    [ -n "$DISPLAY" ] || { Xvfb :95 -screen 0 1280x1024x24 & export DISPLAY=:95; }
    dotnet build 001_WelreRo/src
    stubs/beside 001_WelreRo/src/bin/Debug/net48
    PATH="$PWD/stubs:$PATH" mono 001_WelreRo/src/bin/Debug/net48/WelreRo.exe;;
*)
    echo "usage: sh tasks.sh test | setup | fenletix | example SCREEN"; exit 2;;
esac
