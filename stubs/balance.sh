#!/usr/bin/env bash
# Stand-in for the balance (a device) on an RS-232C port. socat makes a pseudo-terminal pair and
# links the program's end as COMn (the first argument) in the working directory, where Mono opens
# a port by its name. Each line typed here (standard input) is sent to the program ending in CR LF,
# as the balance's print key sends it. Each "Q" command received (ended by CR or CR LF) is answered
# with the current weight line, the last one sent ("ST,+00000.00  g" before any), but only while
# the speed that the program set on the port equals this balance's baud rate (the second argument),
# as a real balance reads nothing at a wrong speed.
port=${1:-COM3} baud=${2:-2400}
side=$(mktemp -u /tmp/balance.XXXXXX)
trap 'exit' INT TERM
trap 'kill $socat $answer 2>/dev/null; rm -f "$side.weight"' EXIT
socat PTY,link="$port",rawer PTY,link="$side",rawer & socat=$!
until [ -e "$port" ] && [ -e "$side" ]; do sleep 0.1; done
exec 3<>"$side"
echo 'ST,+00000.00  g' > "$side.weight"
cat <&3 2>/dev/null | while IFS= read -r -d $'\r' command; do
  if [ "${command#$'\n'}" = Q ] && [ "$(stty -F "$port" speed)" = "$baud" ]; then
    printf '%s\r\n' "$(cat "$side.weight")" >&3
  fi
done & answer=$!
while IFS= read -r line; do
  echo "$line" > "$side.weight"
  printf '%s\r\n' "$line" >&3
done
