#!/usr/bin/env bash
# Builds the program and the tests, starts Xvfb and the stub server (as the http_proxy), runs the tests.
set -euo pipefail
cd "$(dirname "$0")/.."
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
dotnet build tests/RCPRO.Tests.vbproj -nologo -v q
dotnet build stubs/StubServer/StubServer.vbproj -nologo -v q
work=$(mktemp -d)
cp stubs/StubServer/StubServer.txt "$work/stubdata.txt"
mkdir -p "$work/home"
port=18080
mono stubs/StubServer/bin/Debug/net48/StubServer.exe $port "$work/stubdata.txt" > "$work/stub.log" 2>&1 &
stub=$!
trap 'kill $stub 2>/dev/null || true; rm -rf "$work"' EXIT
for _ in $(seq 100); do grep -q "listening on" "$work/stub.log" && break; sleep 0.1; done
export http_proxy=http://127.0.0.1:$port RCPRO_STUB_DATA="$work/stubdata.txt"
export HOME="$work/home" MONO_IOMAP=all
xvfb-run -a mono "$runner" tests/bin/Debug/net48/RCPRO.Tests.dll -parallel none "$@"
