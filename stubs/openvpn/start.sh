#!/bin/sh
# Starts the OpenVPN server stand-in (see server.conf) as a daemon; it needs root and /dev/net/tun.
# Usage: start.sh <folder of the program>: puts the CA certificate there as ca.crt, which midd.ovpn
# names, and makes "ov-<host>" of the account service stand-in's servers resolve to this machine.
set -e
here=$(cd "$(dirname "$0")" && pwd)
cd "$here"
if [ ! -f pki/server.crt ]; then
  mkdir -p pki
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Melrebex stand-in CA" \
    -keyout pki/ca.key -out pki/ca.crt 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -subj "/CN=ov-server" -keyout pki/server.key -out pki/server.csr 2>/dev/null
  printf 'basicConstraints=CA:FALSE\nkeyUsage=digitalSignature,keyEncipherment\nextendedKeyUsage=serverAuth\n' > pki/server.ext
  openssl x509 -req -in pki/server.csr -CA pki/ca.crt -CAkey pki/ca.key -CAcreateserial -days 3650 \
    -extfile pki/server.ext -out pki/server.crt 2>/dev/null
fi
cp pki/ca.crt "$1/ca.crt"
if [ -f server.pid ] && kill -0 "$(cat server.pid)" 2>/dev/null; then exit 0; fi
address=$(getent ahostsv4 localhost | awk 'NR == 1 { print $1 }')
for host in $(awk -F '\t' '$1 == "server" { print $3 }' ../ElriNor/data.txt | sort -u); do
  grep -q "[[:space:]]ov-$host\$" /etc/hosts || echo "$address ov-$host" >> /etc/hosts
done
mkdir -p /dev/net
[ -c /dev/net/tun ] || mknod /dev/net/tun c 10 200
openvpn --cd "$here" --config server.conf --daemon openvpn-server --writepid "$here/server.pid" --log "$here/server.log"
