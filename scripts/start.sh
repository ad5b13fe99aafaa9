#!/usr/bin/env bash
# Starts the program, cManagerRapidUpdate (004), under Mono (MONO_IOMAP=all: the code writes
# backslash paths) and, when no display is set, under Xvfb. Every argument is passed on:
#   scripts/start.sh <RunMode> [/company:[Company Name]] [/settings] [/hospitals] [/forceunlock]
#                    [/insurers] [/notifications] [/claimslist] [/bundesbankurl:<URL>]
# RunMode: ClaimsPortal, OIC, ClosedCases, CaseDeletion, beAInbox, beAOutbox, Bundesbank,
# BankHolidays or Xero (also the log's name: <system path>/cManagerRapidUpdate_<RunMode>.log).
# "scripts/start.sh /settings" only opens the settings dialog.
# Environment:
#   CMANAGER_COMPANY="Company Name|Server|Database|DB user|DB password" writes the user's settings
#     file with this one company database entry (selected), the user and password encrypted by
#     NorteVo.TDES, before the start; without it the settings saved by the dialog are used.
#   BUILD_SLOT (default: start) picks the build folder /tmp/build/<slot>.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")/.." && pwd)
SLOT=${BUILD_SLOT:-start}
BIN=/tmp/build/$SLOT/cManagerRapidUpdate/bin/Debug/net48
EXE=$BIN/cManagerRapidUpdate.exe
export MONO_IOMAP=all

(cd "$ROOT" && BUILD_SLOT=$SLOT dotnet build 004_cManagerRapidUpdate/src/cManagerRapidUpdate.vbproj -nologo -v q >/tmp/cmanager-start-build.log 2>&1) \
  || { cat /tmp/cmanager-start-build.log >&2; exit 1; }

# --- stand-ins (hook) ---------------------------------------------------------------------------
# The database stand-in (database/run-db.sh start) and the service stand-ins are started here,
# before the program; the folders the system parameters name (code 9000 CMSPathSystem, CMSPathOpen,
# CMSPathClosed, SecureMailPath) must exist: the log is written to CMSPathSystem.
start_stand_ins() {
  "$ROOT/database/run-db.sh" start >/dev/null
  "$ROOT/stubs/WebServices/run.sh" start >/dev/null
  local sql="mariadb --no-defaults -uroot --socket=${DB_DIR:-/tmp/cmanager-db}/mysqld.sock ${CASE_DB:-cmanager}"
  $sql -N -e "SELECT CharValue FROM Parms WHERE Code = 9000 AND ID IN ('CMSPathOpen', 'CMSPathClosed', 'CMSPathSystem', 'SecureMailPath') AND CharValue <> ''" \
    | while read -r d; do mkdir -p "$d"; done
}
start_stand_ins

# --- company database entry ---------------------------------------------------------------------
# Mono keeps My.Settings in ~/.local/share/<company>/<exe>_Url_<sha1 of the exe's file URL>/user.config.
if [ -n "${CMANAGER_COMPANY:-}" ]; then
  IFS='|' read -r c_name c_server c_db c_user c_pwd <<<"$CMANAGER_COMPANY"
  enc() { csharp -r:"$BIN/NorteVo.dll" -e "print(NorteVo.TDES.EncryptString(System.Environment.GetEnvironmentVariable(\"V\")));" ; }
  c_user=$(V=$c_user enc); c_pwd=$(V=$c_pwd enc)
  dir=${XDG_DATA_HOME:-$HOME/.local/share}/cManagerRapidUpdate/cManagerRapidUpdate.exe_Url_$(printf %s "file://$EXE" | sha1sum | cut -c1-40)
  mkdir -p "$dir"
  cat >"$dir/user.config" <<XML
<?xml version="1.0" encoding="utf-8"?>
<configuration>
  <userSettings><cManagerRapidUpdate.My.MySettings>
  <setting name="UpgradeSettings" serializeAs="String"><value>False</value></setting>
  <setting name="CompanyDatabaseList" serializeAs="Xml">
    <value>
<ArrayOfString xmlns:xsd="http://www.w3.org/2001/XMLSchema" xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance">
  <string>[$c_name].[$c_server].[$c_db].[$c_user].[$c_pwd].[None]***Selected***</string>
</ArrayOfString></value>
  </setting>
</cManagerRapidUpdate.My.MySettings></userSettings>
</configuration>
XML
fi

cd "$BIN"
if [ -n "${DISPLAY:-}" ]; then
  exec mono "$EXE" "$@"
else
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$EXE" "$@"
fi
