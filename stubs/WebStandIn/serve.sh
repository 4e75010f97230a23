# Sourced by test.sh and start.sh from the project's root: builds the web stand-in, starts it on
# 127.0.0.1:8752 until the calling script exits, and points http_proxy at it, so the program's web
# addresses reach it unchanged.
dotnet build stubs/WebStandIn/WebStandIn.vbproj -nologo -v q
mono stubs/WebStandIn/bin/Debug/net48/WebStandIn.exe 8752 &
SERVER=$!
trap 'kill $SERVER' EXIT
for i in $(seq 50); do (echo > /dev/tcp/127.0.0.1/8752) 2>/dev/null && break; sleep 0.2; done
export http_proxy=http://127.0.0.1:8752/
