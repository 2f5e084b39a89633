#!/usr/bin/env bash
# Builds WIFIBC and the device stand-in, points the program's broadcast setting at this machine and
# starts both inside a network namespace that holds only loopback: the stand-in with the devices
# 127.0.0.2 and 127.0.0.3, the program under Xvfb where there is no display. Needs root.
set -e
cd "$(dirname "$0")"
dotnet build src/WIFIBC.vbproj -nologo -v q
dotnet build stubs/DeviceStub/DeviceStub.vbproj -nologo -v q
sed -i 's|<value>255.255.255.255</value>|<value>127.0.0.1</value>|' src/bin/Debug/net48/WIFIBC.exe.config
ip netns add wifibc 2>/dev/null || true
ip netns exec wifibc ip link set lo up
export MONO_IOMAP=all
ip netns exec wifibc mono stubs/DeviceStub/bin/Debug/net48/DeviceStub.exe 127.0.0.2 127.0.0.3 &
trap "kill $!" EXIT
display=; [ -n "$DISPLAY" ] || display="xvfb-run -a"
ip netns exec wifibc $display mono src/bin/Debug/net48/WIFIBC.exe
