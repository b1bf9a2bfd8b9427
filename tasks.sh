#!/bin/sh
# The project's commands (see README.md): test, setup, fenletix, example SCREEN.
set -e
cd "$(dirname "$0")"
export MONO_IOMAP=all

# A display: $DISPLAY, else an Xvfb of our own with a window manager, which activates windows.
display() {
    [ -n "$DISPLAY" ] || { Xvfb :95 -screen 0 1280x1024x24 & export DISPLAY=:95; sleep 1; openbox & sleep 1; }
}

case "$1" in
test|setup|fenletix|example)
    sh tasks.sh deps
    display;;
esac

case "$1" in
deps)
    command -v mono >/dev/null && command -v Xvfb >/dev/null && command -v openbox >/dev/null && command -v cc >/dev/null ||
        { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb openbox gcc; };;
test)
    dotnet build 002_FenleTix/example
    for t in 001_WelreRo/tests 002_FenleTix/tests; do
        dotnet build $t
        mono $t/bin/Debug/net48/xunit.console.exe $t/bin/Debug/net48/*.Tests.dll -noshadow
    done;;
setup)
    dotnet build 001_WelreRo/src
    stubs/beside 001_WelreRo/src/bin/Debug/net48
    PATH="$PWD/stubs:$PATH" mono 001_WelreRo/src/bin/Debug/net48/WelreRo.exe;;
fenletix)
    dotnet build 002_FenleTix/src
    mono 002_FenleTix/src/bin/Debug/net48/FenleTix.exe;;
example)
    dotnet build 002_FenleTix/example
    mono 002_FenleTix/example/bin/Debug/net48/Example.exe "$2";;
*)
    echo "usage: sh tasks.sh test | setup | fenletix | example SCREEN"; exit 2;;
esac
