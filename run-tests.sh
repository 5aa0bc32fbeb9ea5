#!/bin/bash
# Builds the program, its tests and the Wolfram Alpha stand-in, starts the stand-in on a loopback
# port, runs all tests on a virtual display with a temporary folder of their own, then stops the
# stand-in and removes that folder.
set -e
cd "$(dirname "$0")"
PORT=${WOLFRAM_STANDIN_PORT:-8642}
dotnet build stubs/WolframAlphaStandIn -nologo -v q
dotnet stubs/WolframAlphaStandIn/bin/Debug/net10.0/WolframAlphaStandIn.dll "$PORT" &
STANDIN=$!
TESTTMP=$(mktemp -d)
trap 'kill $STANDIN; rm -rf "$TESTTMP"' EXIT
for i in $(seq 100); do (exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null && break; sleep 0.1; done
WOLFRAM_STANDIN_ADDRESS="http://127.0.0.1:$PORT/v2/query" MONO_IOMAP=all TMPDIR="$TESTTMP" xvfb-run -a dotnet test tests
