#!/usr/bin/env bash
# The test command: builds the program, its stand-ins and the tests, then runs the tests under Mono,
# on an Xvfb display when none is set, with the registry stand-in as the http proxy and the
# modem-line shim preloaded. Arguments go to the xunit console runner (e.g. -method "*Firmware*").
set -e
cd "$(dirname "$0")/.."
root=$PWD
dotnet build tests -nologo -v q
dotnet build stubs -nologo -v q
gcc -shared -fPIC -o stubs/bin/ptyshim.so stubs/ptyshim.c -ldl
trap 'kill $(jobs -p) 2>/dev/null' EXIT
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :97 -screen 0 1024x768x24 &
  export DISPLAY=:97
  while [ ! -e /tmp/.X11-unix/X97 ]; do sleep 0.1; done
fi
mono stubs/bin/Debug/net48/HermesStubs.exe registry 18081 > /dev/null &
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
LD_PRELOAD=$root/stubs/bin/ptyshim.so http_proxy=http://127.0.0.1:18081 \
  mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" "$root/tests/bin/Debug/net48/HermesConfig.Tests.dll" -noshadow "$@"
