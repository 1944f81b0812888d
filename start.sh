#!/usr/bin/env bash
# Starts the program under Xvfb (display :99, or the DISPLAY already set) with the stub server as its http_proxy.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/RCPRO.vbproj -nologo -v q
dotnet build stubs/StubServer/StubServer.vbproj -nologo -v q
port=18080
mono stubs/StubServer/bin/Debug/net48/StubServer.exe $port > /tmp/rcpro-stub.log 2>&1 &
stub=$!
xvfb=""
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  export DISPLAY=:99
fi
trap 'kill $stub $xvfb 2>/dev/null || true' EXIT
for _ in $(seq 100); do grep -q "listening on" /tmp/rcpro-stub.log && break; sleep 0.1; done
http_proxy=http://127.0.0.1:$port MONO_IOMAP=all mono src/bin/Debug/net48/RCPRO.exe
