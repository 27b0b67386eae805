#!/bin/sh
# Builds U_KeyBoard, U_Point and the stand-ins of stubs/ into out/, and the tests into tests/bin/.
# "build.sh test" then runs the tests; they open forms, so they need a display (xvfb-run -a).
set -e
cd "$(dirname "$0")"
mkdir -p out
gcc -shared -fPIC -o out/libuser32.so stubs/user32/user32.c
gcc -shared -fPIC -o out/libfelicalib.so stubs/felicalib/felicalib.c
gcc -o out/osk.exe stubs/osk/osk.c
dotnet build tests/Tests.vbproj -nologo -v q
# Form2's postal lookup looks for data\KEN_ALL.CSV: Windows finds Data there, Mono needs the link.
ln -sfn Data out/data
ln -sfn Data tests/bin/data
[ "${1:-}" = test ] || exit 0
LANG=ja_JP.UTF-8 MONO_IOMAP=all mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/bin/Tests.dll -noshadow -parallel none
