#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono in Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Tests.vbproj -nologo -v q -clp:ErrorsOnly
dotnet build ../stubs/Instrument/Instrument.vbproj -nologo -v q -clp:ErrorsOnly
mkdir -p bin
gcc -shared -fPIC -o bin/ptyshim.so ../stubs/ptyshim.c -ldl
gcc -shared -fPIC -o bin/libshell32.so ../stubs/shell32.c
shim=$(pwd)/bin/ptyshim.so
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
cd bin/Debug/net48
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" env LD_PRELOAD="$shim" LD_LIBRARY_PATH="$(dirname "$shim")" mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Tests.dll -parallel none -noshadow -noappdomain "$@"
