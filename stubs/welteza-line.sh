#!/usr/bin/env bash
# Stand-in serial line for WELTEZA Commander: builds what is missing (the module stand-in in
# WeltezaModule/ and the modem-signal shim modemshim.c), then joins a pseudo-terminal, linked at
# LINK, to the module stand-in with socat. It runs until it is stopped.
# Usage: stubs/welteza-line.sh LINK [--running] [program files]; with no LINK it only builds.
set -e
here=$(cd "$(dirname "$0")" && pwd)
exe=$here/WeltezaModule/bin/Debug/net48/WeltezaModule.exe
if [ ! -f "$exe" ] || [ -n "$(find "$here/WeltezaModule" -maxdepth 1 -newer "$exe" -name '*.vb*')" ]; then
    dotnet build -nologo -v q "$here/WeltezaModule" >&2
fi
if [ ! -f "$here/modemshim.so" ] || [ "$here/modemshim.c" -nt "$here/modemshim.so" ]; then
    gcc -shared -fPIC -O2 -o "$here/modemshim.so" "$here/modemshim.c" -ldl
fi
[ $# -gt 0 ] || exit 0
link=$1
shift
args=""
for a in "$@"; do
    [ "$a" = --running ] || a=$(realpath "$a")
    args="$args '$a'"
done
exec socat PTY,link="$link",raw,echo=0 EXEC:"mono '$exe'$args"
