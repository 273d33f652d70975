#!/usr/bin/env bash
# Starts the program as a user does: builds it, starts the service stand-in, puts the test token
# certificate into the store, and runs App.exe under Mono (under Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build App/App.vbproj -nologo -v q
dotnet build stubs/service/ServiceStub.vbproj -nologo -v q
bash stubs/token/make-token.sh
dotnet stubs/service/bin/Debug/net10.0/ServiceStub.dll "$@" &
service=$!
errors=$(mktemp)
trap 'kill $service 2>/dev/null; rm -f "$errors"' EXIT
for _ in $(seq 60); do (exec 3<>/dev/tcp/127.0.0.1/8731) 2>/dev/null && break; sleep 0.5; done
export MONO_IOMAP=all
cd App/bin/Debug/net48
run() { if [ -n "${DISPLAY:-}" ]; then mono App.exe; else xvfb-run -a -s "-screen 0 1280x800x24" mono App.exe; fi; }
# Now and then Mono cannot open the X display at start and the program ends; that start is tried
# again, twice at most.
for attempt in 1 2 3; do
  status=0
  { run 2>&1 1>&3 | tee "$errors" >&2; } 3>&1 || status=$?
  if [ $attempt = 3 ] || ! grep -q "Could not open display" "$errors"; then exit $status; fi
done
