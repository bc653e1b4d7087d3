#!/bin/sh
# The stand-in cable, not a real serial line: socat makes a pseudo-terminal pair, one end linked
# as COM1 in folder DIR (Mono opens the program's relative PortName COM1 as a path there), the
# other as RADIO, where the stand-in radio (stubs/Radio) listens. Mono's SerialPort raises
# DTR/RTS on every Open, which a pseudo-terminal refuses, so MONO_CONFIG points at a copy of
# /etc/mono/config that maps that call (MonoPosixHelper's set_signal) to getpid, which does
# nothing and reports success.
# Usage: stubs/cable.sh DIR COMMAND [ARGUMENTS...] runs COMMAND in DIR with the cable up.
set -e
cd "$1"
shift
sed 's|<configuration>|&<dllmap dll="MonoPosixHelper"><dllentry dll="libc.so.6" name="set_signal" target="getpid"/></dllmap>|' /etc/mono/config > mono.config
export MONO_CONFIG="$PWD/mono.config"
rm -f COM1 RADIO
socat pty,raw,echo=0,link=COM1 pty,raw,echo=0,link=RADIO &
trap 'kill $!' EXIT
while [ ! -e COM1 ] || [ ! -e RADIO ]; do sleep 0.1; done
"$@"
