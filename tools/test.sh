#!/usr/bin/env bash
# Starts the shop's servers, runs every test, stops them; exits non-zero if any test fails.
source "$(dirname "$0")/env.sh"
cd "$ROOT"
tools/start.sh || { tools/stop.sh; exit 1; }
dotnet test tests -nologo
rc=$?
tools/stop.sh
exit $rc
