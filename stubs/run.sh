#!/usr/bin/env bash
# Runs a command against the stand-in back end (stubs/WebSpaceServer, not the real service): starts it,
# waits until it answers, gives Mono's registry the key that ClientFiles.GetMIMEType reads (a new
# machine lacks it), runs the command, stops the stand-in and exits with the command's status.
# Usage: bash stubs/run.sh COMMAND [ARGS...]   (after dotnet build PelnoNo.slnx)
set -u
here=$(cd "$(dirname "$0")" && pwd)
log=$(mktemp)
mono "$here/WebSpaceServer/bin/Debug/net48/WebSpaceServer.exe" > "$log" 2>&1 &
pid=$!
trap 'kill "$pid" 2>/dev/null; rm -f "$log"' EXIT
for _ in $(seq 1 120); do
  grep -q '^ready' "$log" && break
  if ! kill -0 "$pid" 2>/dev/null; then cat "$log"; echo "the stand-in did not start" >&2; exit 1; fi
  sleep 0.5
done
grep -q '^ready' "$log" || { cat "$log"; echo "the stand-in did not answer" >&2; exit 1; }
mkdir -p "/etc/mono/registry/ClassesRoot/mime/database/content type"
"$@"
