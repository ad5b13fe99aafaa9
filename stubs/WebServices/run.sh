#!/usr/bin/env bash
# Builds and starts the web-services stand-in (stubs/WebServices: bank-holiday feed, Bundesbank rates
# page, Xero identity and API, Claims Portal and OIC token endpoints) in the background on loopback,
# and waits until it answers.
#   stubs/WebServices/run.sh [start]   build when a source is newer, start when not running
#   stubs/WebServices/run.sh stop      stop it
#   stubs/WebServices/run.sh status    print its base URL, exit 1 when it is not running
# Settings (environment): WS_PORT (18480), WS_DIR (/tmp/cmanager-ws: pid, log, build log),
# WS_DATA (the seed data, default data.json beside this script), BUILD_SLOT (webservices-standin).
set -euo pipefail
HERE=$(cd "$(dirname "$0")" && pwd)
ROOT=$(cd "$HERE/../.." && pwd)
WS_PORT=${WS_PORT:-18480}
WS_DIR=${WS_DIR:-/tmp/cmanager-ws}
WS_DATA=${WS_DATA:-$HERE/data.json}
SLOT=${BUILD_SLOT:-webservices-standin}
DLL=/tmp/build/$SLOT/WebServices/bin/Release/net10.0/WebServicesStandIn.dll
URL=http://127.0.0.1:$WS_PORT

running() { [ -f "$WS_DIR/ws.pid" ] && kill -0 "$(cat "$WS_DIR/ws.pid")" 2>/dev/null; }
answers() { curl -fsS -o /dev/null --max-time 2 "$URL/bank-holidays.json" 2>/dev/null; }

stop() {
  if running; then
    kill "$(cat "$WS_DIR/ws.pid")"
    for _ in $(seq 1 50); do running || break; sleep 0.1; done
  fi
  rm -f "$WS_DIR/ws.pid"
  echo "web services stand-in stopped"
}

start() {
  mkdir -p "$WS_DIR"
  if [ ! -f "$DLL" ] || [ -n "$(find "$HERE" \( -name '*.cs' -o -name '*.csproj' \) -newer "$DLL")" ]; then
    (cd "$ROOT" && BUILD_SLOT=$SLOT dotnet build stubs/WebServices/WebServices.csproj -c Release -nologo -v q >"$WS_DIR/build.log" 2>&1) \
      || { cat "$WS_DIR/build.log" >&2; exit 1; }
  fi
  # Restart when it was started before the last build or with another seed file.
  if running && { [ "$DLL" -nt "$WS_DIR/ws.pid" ] || [ -n "$(find "$HERE" -maxdepth 1 -name "*.json" -newer "$WS_DIR/ws.pid")" ]; }; then stop >/dev/null; fi
  if ! running; then
    setsid dotnet "$DLL" --urls "$URL" --data "$WS_DATA" >"$WS_DIR/ws.log" 2>&1 < /dev/null &
    echo $! >"$WS_DIR/ws.pid"
    for _ in $(seq 1 100); do answers && break; sleep 0.1; done
  fi
  { running && answers; } || { cat "$WS_DIR/ws.log" >&2; exit 1; }
  echo "web services stand-in up: $URL"
}

case "${1:-start}" in
  start) start ;;
  stop) stop ;;
  status) if running && answers; then echo "$URL"; else exit 1; fi ;;
  *) echo "usage: $0 [start|stop|status]" >&2; exit 2 ;;
esac
