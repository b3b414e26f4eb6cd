#!/bin/sh
# Builds the program, its stand-ins and tests, and runs all tests under Mono in tests/work, with the
# stand-ins that they need started here and stopped at the end: the account service (stubs/ElriNor)
# and, as root, the OpenVPN server (stubs/openvpn). DISPLAY must name an X server (Xvfb).
set -e
cd "$(dirname "$0")"
dotnet build stubs/ElriNor/ElriNor.vbproj -nologo -v q
dotnet build tests/Melrebex.Tests/Melrebex.Tests.vbproj -nologo -v q
mkdir -p tests/work
cp src/midd.ovpn tests/work/
ln -sf "$(command -v openvpn)" tests/work/openvpn.exe
(cd stubs/ElriNor && exec mono bin/Debug/net48/ElriNor.exe) > tests/work/elrinor.log 2>&1 &
elrinor=$!
trap 'kill $elrinor; kill $(cat stubs/openvpn/server.pid 2>/dev/null) 2>/dev/null; true' EXIT
stubs/openvpn/start.sh "$PWD/tests/work"
sleep 2
MONO_IOMAP=all dotnet test tests/Melrebex.Tests/Melrebex.Tests.vbproj --no-build "$@"
