#!/bin/bash
# Builds the program and starts it under the current DISPLAY with its stand-ins.
set -e
cd "$(dirname "$0")"
dotnet build 001_FastContent/src/FastContent.vbproj -nologo -v q
source stubs/WebStandIn/serve.sh
cd 001_FastContent/src/bin/Debug/net48
MONO_IOMAP=all mono FastContent.exe
