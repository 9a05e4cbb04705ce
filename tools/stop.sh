#!/usr/bin/env bash
# Ends what tools/start.sh started, by its pid files.
source "$(dirname "$0")/env.sh"
for f in "$RUN"/*.pid; do
  [ -f "$f" ] || continue
  kill "$(cat "$f")" 2>/dev/null
  rm -f "$f"
done
sleep 1
