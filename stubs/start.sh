#!/usr/bin/env bash
# Starts the stand-in balance as COMn (first argument, COM3 by default) at a baud rate (second
# argument, 2400 by default) and RsKey beside it, in run/, the working directory where Mono finds
# the port by its name. Lines typed here go to the program as the balance's. Under Xvfb where there
# is no display. Build first: dotnet build src
top=$(cd "$(dirname "$0")/.." && pwd)
[ -n "$DISPLAY" ] || exec xvfb-run -a "$0" "$@"
mkdir -p "$top/run" && cd "$top/run" || exit 1
exec 5<&0
"$top/stubs/balance.sh" "${1:-COM3}" "${2:-2400}" <&5 & balance=$!
LD_PRELOAD="$top/src/bin/Debug/libserialport.so" mono "$top/src/bin/Debug/RsKey.exe"
kill $balance
