#!/usr/bin/env bash
# Builds the solution and runs every test project under Mono.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build cManager.slnx -nologo -v:q
runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
status=0
for proj in tests/*/*.*proj; do
  name=$(basename "${proj%.*}")
  grep -q "$name" cManager.slnx || continue
  dll="$(dirname "$proj")/bin/Debug/net48/$name.dll"
  [ -n "${BUILD_SLOT:-}" ] && dll="/tmp/build/$BUILD_SLOT/$name/bin/Debug/net48/$name.dll"
  echo "== $name"
  mono "$runner" "$dll" -noshadow || status=1
done
exit $status
