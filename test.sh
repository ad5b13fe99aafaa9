#!/usr/bin/env bash
# Builds the solution and runs every test project under Mono.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build cManager.slnx -nologo -v:q
# The folders are the ones the seed names (code 9000 CMSPath*). The database tests go through the SQL Server stand-in (stubs/SqlServer) in front of MariaDB.
database/run-db.sh reset
mkdir -p /tmp/cmanager/System /tmp/cmanager/Cases/Open /tmp/cmanager/Cases/Closed /tmp/cmanager/SecureMail
# The jobs' web services (stubs/WebServices, restarted: fresh like the data) and, for beA's login signing, the Windows shell stand-in.
trap 'stubs/WebServices/run.sh stop >/dev/null; database/run-db.sh stop >/dev/null' EXIT
stubs/WebServices/run.sh stop >/dev/null; stubs/WebServices/run.sh start
export PATH="$PWD/stubs/WindowsShell:$PATH"
runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
status=0; passed=0; failed=0
for proj in tests/*/*.*proj; do
  name=$(basename "${proj%.*}")
  grep -q "$name" cManager.slnx || continue
  dll="$(dirname "$proj")/bin/Debug/net48/$name.dll"
  [ -n "${BUILD_SLOT:-}" ] && dll="/tmp/build/$BUILD_SLOT/$name/bin/Debug/net48/$name.dll"
  echo "== $name"
  xvfb-run -a mono "$runner" "$dll" -noshadow -noappdomain | tee /tmp/xunit-$name.log || status=1
  line=$(grep -E "^ +$name +Total:" /tmp/xunit-$name.log | tail -1)
  total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); bad=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")
  errs=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
  [ -n "$line" ] || { status=1; total=0; bad=1; errs=0; }
  passed=$((passed + total - bad - errs)); failed=$((failed + bad + errs))
done
echo "$passed passed, $failed failed"
exit $status
