#!/bin/bash
# Builds everything and runs the tests under Mono (they need a display: run it under xvfb-run), with
# the registration stand-in started for them and stopped after.
set -e
cd "$(dirname "$0")"
dotnet build tests/StoryPlannerTests.vbproj -nologo -v q
dotnet build stubs/RegisterPurchase/RegisterPurchase.vbproj -nologo -v q
export MONO_IOMAP=all
mono stubs/RegisterPurchase/bin/Debug/net48/RegisterPurchase.exe &
trap "kill $!" EXIT
for i in $(seq 50); do (echo > /dev/tcp/localhost/8731) 2>/dev/null && break; sleep 0.2; done
dotnet test tests/StoryPlannerTests.vbproj --no-build --logger "trx;LogFileName=results.trx" "$@"
