#!/usr/bin/env bash
# Starts HermesConfig against its stand-ins (stubs/): the link module on a virtual serial line
# /dev/ttyUSB-hermes and the device registry server on 127.0.0.1:18080.
# Usage: bash start.sh [tx|rx|boot|blank]   (the module stand-in's device type; tx by default)
set -e
cd "$(dirname "$0")"
root=$PWD
case "${1:-tx}" in tx) type=1 ;; rx) type=2 ;; boot) type=255 ;; blank) type=0 ;; *) echo "usage: $0 [tx|rx|boot|blank]"; exit 2 ;; esac
dotnet build src -nologo -v q
dotnet build stubs -nologo -v q
gcc -shared -fPIC -o stubs/bin/ptyshim.so stubs/ptyshim.c -ldl
stubs=$root/stubs/bin/Debug/net48/HermesStubs.exe
port=/dev/ttyUSB-hermes

trap 'kill $(jobs -p) 2>/dev/null' EXIT
rm -f $port /tmp/hermes-module
socat pty,raw,echo=0,link=$port pty,raw,echo=0,link=/tmp/hermes-module &
while [ ! -e /tmp/hermes-module ]; do sleep 0.1; done
mono "$stubs" /tmp/hermes-module $type 1000 0 0123456789ABCDEF01234567 &
mono "$stubs" registry 18080 &

# The serial register: DeviceRegister's "c:\garrolio_register\" is, under Mono, a folder of that
# literal name in the working folder, and its file "c:\garrolio_register\register.HE" lies beside it.
mkdir -p work/'c:\garrolio_register\'
touch work/'c:\garrolio_register\register.HE'
cd work
echo "COM port: $port"
LD_PRELOAD=$root/stubs/bin/ptyshim.so http_proxy=http://127.0.0.1:18080 mono "$root/src/bin/Debug/net48/HermesConfig.exe"
