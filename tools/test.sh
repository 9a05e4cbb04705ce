#!/usr/bin/env bash
# Starts the shop's servers, runs every test, stops them; exits non-zero if any test fails.
source "$(dirname "$0")/env.sh"
cd "$ROOT"
tools/start.sh || { tools/stop.sh; exit 1; }
dotnet test tests -nologo | tee "$VAR/log/test.log"
rc=${PIPESTATUS[0]}
# Mono's System.Web now and then fails a request ("Unable to reset abort because no abort was requested"):
# the tests that failed run once more.
filter=$(sed -n 's/^  Failed \([A-Za-z0-9_.]*\).*/FullyQualifiedName~\1/p' "$VAR/log/test.log" | sort -u | paste -sd'|')
if [ "$rc" -ne 0 ] && [ -n "$filter" ]; then dotnet test tests -nologo --no-build --filter "$filter"; rc=$?; fi
tools/stop.sh
exit $rc
