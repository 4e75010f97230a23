#!/bin/bash
# Builds the program and starts it under the current DISPLAY with its stand-ins.
set -e
cd "$(dirname "$0")"
dotnet build 001_FastContent/src/FastContent.vbproj -nologo -v q
dotnet build stubs/WebStandIn/WebStandIn.vbproj -nologo -v q
mono stubs/WebStandIn/bin/Debug/net48/WebStandIn.exe 8752 &
SERVER=$!
trap 'kill $SERVER' EXIT
for i in $(seq 50); do (echo > /dev/tcp/127.0.0.1/8752) 2>/dev/null && break; sleep 0.2; done
cd 001_FastContent/src/bin/Debug/net48
MONO_IOMAP=all http_proxy=http://127.0.0.1:8752/ mono FastContent.exe
