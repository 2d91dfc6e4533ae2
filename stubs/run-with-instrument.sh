#!/bin/bash
# Stand-in run: starts the program with the stand-in instrument on a pseudo-terminal linked as ./COM3.
#
# Usage: stubs/run-with-instrument.sh [identity] [program arguments...]
#   identity: numeric (MASTERSCAN 380, model type 1), kestrel (SITESCAN D-10, type 2) or
#             plan (SITESCAN D-20 V3.16, type 4; the default) - see stubs/Instrument/data/identities.txt.
# Environment: PORT (link name, default COM3), WORKDIR (the program's working directory, default
#   the program's output folder), INSTRUMENT_LOG (default instrument.log in WORKDIR),
#   INSTRUMENT_DATA (default stubs/Instrument/data).
# Builds the LD_PRELOAD shim, the shell32 stand-in (libshell32.so, found on LD_LIBRARY_PATH) and
# the stand-in instrument when missing or older than their sources, and the
# program when missing. socat is stopped and the link removed on exit.

stubs=$(cd "$(dirname "$0")" && pwd)
root=$(dirname "$stubs")
identity=${1:-plan}
[ $# -gt 0 ] && shift
app=$root/src/bin/Debug/net48
workdir=${WORKDIR:-$app}
port=${PORT:-COM3}
shim=$stubs/bin/ptyshim.so
instrument=$stubs/Instrument/bin/Debug/net48/Instrument.exe
export INSTRUMENT_DATA=${INSTRUMENT_DATA:-$stubs/Instrument/data}
export INSTRUMENT_LOG=${INSTRUMENT_LOG:-$workdir/instrument.log}

if ! grep -q "^$identity |" "$INSTRUMENT_DATA/identities.txt"; then
    echo "No identity '$identity' in $INSTRUMENT_DATA/identities.txt" >&2
    exit 1
fi

if [ ! -f "$shim" ] || [ "$stubs/ptyshim.c" -nt "$shim" ]; then
    mkdir -p "$stubs/bin"
    gcc -shared -fPIC -o "$shim" "$stubs/ptyshim.c" -ldl || exit 1
fi
if [ ! -f "$stubs/bin/libshell32.so" ] || [ "$stubs/shell32.c" -nt "$stubs/bin/libshell32.so" ]; then
    mkdir -p "$stubs/bin"
    gcc -shared -fPIC -o "$stubs/bin/libshell32.so" "$stubs/shell32.c" || exit 1
fi
if [ ! -f "$instrument" ] || [ -n "$(find "$stubs/Instrument" -maxdepth 1 \( -name '*.vb' -o -name '*.vbproj' \) -newer "$instrument")" ]; then
    dotnet build "$stubs/Instrument/Instrument.vbproj" -nologo -v q || exit 1
fi
if [ ! -f "$app/ZALNOTIX.exe" ]; then
    dotnet build "$root/src/ZALNOTIX.vbproj" -nologo -v q || exit 1
fi

mkdir -p "$workdir"
cd "$workdir" || exit 1
rm -f "$workdir/$port"
socat PTY,raw,echo=0,link="$workdir/$port" EXEC:"mono $instrument $identity" &
socat_pid=$!
trap 'kill $socat_pid 2>/dev/null; wait $socat_pid 2>/dev/null; rm -f "$workdir/$port"' EXIT
trap 'exit 130' INT TERM
for i in $(seq 50); do
    [ -e "$workdir/$port" ] && break
    sleep 0.1
done
echo "Stand-in instrument '$identity' on $workdir/$port -> $(readlink "$workdir/$port"), log $INSTRUMENT_LOG"

if [ -z "$DISPLAY" ]; then
    xvfb-run -a env LD_PRELOAD="$shim" LD_LIBRARY_PATH="$stubs/bin" MONO_IOMAP=all mono "$app/ZALNOTIX.exe" "$@"
else
    env LD_PRELOAD="$shim" LD_LIBRARY_PATH="$stubs/bin" MONO_IOMAP=all mono "$app/ZALNOTIX.exe" "$@"
fi
