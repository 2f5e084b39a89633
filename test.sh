#!/usr/bin/env bash
# Builds WIFIBC, the device stand-in and the tests, then runs the tests under Mono and Xvfb inside a
# network namespace that holds only loopback, so that nothing leaves this machine. Needs root.
set -e
cd "$(dirname "$0")"
dotnet build tests/WIFIBC.Tests.vbproj -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
ip netns add wifibc 2>/dev/null || true
ip netns exec wifibc ip link set lo up
cd tests/bin/Debug/net48
# The runner sits beside the program, so that Application.StartupPath is the program's folder.
cp "$packages/xunit.runner.console/2.9.3/tools/net48/"* .
# A window manager (openbox) carries out the window template's maximize.
MONO_IOMAP=all ip netns exec wifibc xvfb-run -a -s "-screen 0 1280x1024x24" sh -c \
  'openbox & sleep 1; exec mono xunit.console.exe WIFIBC.Tests.dll -parallel none -noshadow "$@"' test "$@"
