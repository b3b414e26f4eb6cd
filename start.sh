#!/bin/sh
# Starts Melrebex as a user runs it, on $DISPLAY: builds it into run/, the folder that it runs from,
# which holds what its code opens by a relative name (settings.inf and melrebex.dat, which it writes;
# midd.ovpn; openvpn.exe, a link to Debian's openvpn), after starting the stand-ins from stubs/: the
# account service and, as root, the OpenVPN server. They are stopped when the program ends.
set -e
cd "$(dirname "$0")"
root=$PWD
dotnet build stubs/ElriNor/ElriNor.vbproj -nologo -v q
mkdir -p run
cp -r src/bin/Debug/net48/. run/
ln -sf "$(command -v openvpn)" run/openvpn.exe
(cd stubs/ElriNor && exec mono bin/Debug/net48/ElriNor.exe) > run/elrinor.log 2>&1 &
elrinor=$!
trap 'kill $elrinor; kill $(cat "$root/stubs/openvpn/server.pid" 2>/dev/null) 2>/dev/null; true' EXIT
if [ "$(id -u)" = 0 ]; then
  stubs/openvpn/start.sh "$PWD/run"
else
  echo "Not root: the OpenVPN server stand-in is not started, so the OVPN type cannot connect."
fi
sleep 2
cd run
MONO_IOMAP=all mono Melrebex.exe
