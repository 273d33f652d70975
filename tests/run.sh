#!/usr/bin/env bash
# Builds the program, its stand-ins and its tests, then runs every test under Mono (under Xvfb
# when there is no display). The tests start the service stand-in themselves.
set -euo pipefail
cd "$(dirname "$0")/.."
rm -f tests/App.Tests/bin/Debug/net48/App.Tests.exe.config
dotnet build stubs/service/ServiceStub.vbproj -nologo -v q
dotnet build tests/App.Tests/App.Tests.vbproj -nologo -v q
bash stubs/token/make-token.sh
export MONO_IOMAP=all
cd tests/App.Tests/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then mono App.Tests.exe; else xvfb-run -a -s "-screen 0 1280x800x24" mono App.Tests.exe; fi
