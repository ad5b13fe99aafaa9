#!/usr/bin/env bash
# Starts the program, cManagerRapidUpdate, under Mono (MONO_IOMAP=all: the code writes
# backslash paths) and, when no display is set, under Xvfb. Every argument is passed on:
#   scripts/start.sh <RunMode> [/company:[Company Name]] [/settings] [/hospitals] [/forceunlock]
#                    [/insurers] [/notifications] [/claimslist] [/bundesbankurl:<URL>]
# RunMode: ClaimsPortal, OIC, ClosedCases, CaseDeletion, beAInbox, beAOutbox, Bundesbank,
# BankHolidays or Xero (also the log's name: <system path>/cManagerRapidUpdate_<RunMode>.log).
# "scripts/start.sh /settings" only opens the settings dialog.
# "scripts/start.sh --stand-ins" only starts the stand-ins and points the parameter rows at them (examples/).
# Environment:
#   CMANAGER_COMPANY="Company Name|Server|Database|DB user|DB password" writes the user's settings
#     file with this one company database entry (selected), the user and password encrypted by
#     NorteVo.TDES, before the start; without it the settings saved by the dialog are used. Either way the
#     URL settings BankHolidaysURL, InsurerListBaseURL and OrgListBaseURL are pointed at the stand-in.
#   BUILD_SLOT (default: start) picks the build folder /tmp/build/<slot>.
set -euo pipefail
ROOT=$(cd "$(dirname "$0")/.." && pwd)
SLOT=${BUILD_SLOT:-start}
BIN=/tmp/build/$SLOT/cManagerRapidUpdate/bin/Debug/net48
EXE=$BIN/cManagerRapidUpdate.exe
export MONO_IOMAP=all
# bEA.SignCmsOpenSSL runs "cmd.exe /c openssl.exe ...": stubs/WindowsShell/cmd.exe stands in for the Windows shell.
export PATH="$ROOT/stubs/WindowsShell:$PATH"

(cd "$ROOT" && BUILD_SLOT=$SLOT dotnet build cManagerRapidUpdate/src/cManagerRapidUpdate.vbproj -nologo -v q >/tmp/cmanager-start-build.log 2>&1) \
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
  # Point the jobs at the web-services stand-in: its token endpoints and Xero (the clients it holds
  # are in stubs/WebServices/data.json); secrets are stored encrypted, as the settings dialog does.
  local ws=http://127.0.0.1:${WS_PORT:-18480}
  set_parm() {
    $sql -e "SET @c = $1, @i = '$2', @v = '$3'; PREPARE s FROM 'REPLACE INTO Parms (Code, ID, SubID, CharValue, LastUpdatedTime, LastUpdatedUser) VALUES (?, ?, '''', ?, NOW(3), ''SYSTEM'')'; EXECUTE s USING @c, @i, @v"
  }
  set_parm 6 AUTHURL "$ws/claimsportal/oauth/token"
  set_parm 6 CLIENTID "$(V=CMANAGER-CP-TEST enc)"
  set_parm 6 CLIENTSECRET "$(V=cp-test-secret enc)"
  # Claims Portal REST base URL and API versions (stubs/WebServices/claimsportal.json); the REST path
  # (9000 UseClaimsPortalAPIs) is the default unless a choice is saved.
  set_parm 6 URL "$ws"
  set_parm 6 APIVERSION_RTA 1
  set_parm 6 APIVERSION_ELPL 1
  set_parm 6 URL_A2A "$ws/claimsportal/soap/pip"
  set_parm 6 URL_ELPL "$ws/claimsportal/soap/elpl"
  # The A2A SOAP login (the SOAP path), user|||||password then five backslashes and the default as-user, in plain text as
  # FormSubs.readDBSettings and RapidClass read it (RapidClass writes a changed password back there; the backslashes are
  # doubled for the SQL string): the stand-in's SOAP user (claimsportal.json soapUsers), as whom BATCH logs in too.
  set_parm 6 RAPIDUSER 'CMPORTAL01|||||portal-test-pass\\\\\\\\\\CMPORTAL01'
  $sql -e "SET @a = 'CMPORTAL01'; PREPARE s FROM 'UPDATE Users SET AlternateID = ? WHERE ID = ''BATCH'''; EXECUTE s USING @a"
  $sql -e "INSERT IGNORE INTO Parms (Code, ID, SubID, CharValue) VALUES (9000, 'UseClaimsPortalAPIs', '', 'TRUE')"
  set_parm 200019 AUTHURL "$ws/oic/oauth/token"
  set_parm 200019 CLIENTID "$(V=CMANAGER-OIC-TEST enc)"
  set_parm 200019 CLIENTSECRET "$(V=oic-test-secret enc)"
  set_parm 200019 URL "$ws/oic"
  set_parm 200019 FILEURL "$ws/oic-files"
  # The OIC notifications poll starts from its saved stamp (code 200021 Notification): a day back on the first start.
  $sql -e "INSERT IGNORE INTO Parms (Code, ID, SubID, CharValue) VALUES (200021, 'Notification', '', DATE_FORMAT(NOW() - INTERVAL 1 DAY, '%Y%m%dT%H%i%s.000 GMT'))"
  set_parm 200054 ClientID "$(V=CMANAGER-XERO-TEST enc)"
  set_parm 200054 ClientSecret "$(V=xero-test-secret enc)"
  # beA gateway (stubs/WebServices/Bea.cs, bea.json) and its test user BEATEST: the held postbox's SecureID and,
  # as Users.Certificate, the test key and certificate (bea-test-user.pem, test data) as PKCS#12 without password.
  set_parm 19 URL "$ws/bea/"
  set_parm 19 BEXIDENT "$(V=CMANAGER-BEA-TEST enc)"
  set_parm 19 UNC ""   # drive-letter mapping of outbox attachment paths: none here
  local p12; p12=$(openssl pkcs12 -export -in "$ROOT/stubs/WebServices/bea-test-user.pem" -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 | base64 -w0)
  $sql -e "SET @c = FROM_BASE64('$p12'), @i = 'BEATEST', @s = 'DE.BRAK.TEST.1001'; PREPARE s FROM 'INSERT IGNORE INTO Users (ID, Surname, Forename, FeeEarner, Revoked, SecureID, Certificate, LastUpdatedTime, LastUpdatedUser) VALUES (?, ''Anwalt'', ''Test'', ''Y'', ''N'', ?, ?, NOW(3), ''SYSTEM'')'; EXECUTE s USING @i, @s, @c"
  # Mail: an SMTP sink on loopback (Debian's python3-aiosmtpd) keeps what the program sends (error
  # reports, fee-earner e-mails) as a maildir in /tmp/cmanager-mail.
  local smtp_port=${SMTP_PORT:-8025}
  if ! (exec 3<>"/dev/tcp/127.0.0.1/$smtp_port") 2>/dev/null; then
    mkdir -p /tmp/cmanager-mail/tmp /tmp/cmanager-mail/new /tmp/cmanager-mail/cur
    setsid /usr/bin/python3 -m aiosmtpd -n -l "127.0.0.1:$smtp_port" -c aiosmtpd.handlers.Mailbox /tmp/cmanager-mail >/dev/null 2>&1 &
  fi
  set_parm 9000 SystemSMTPServer "$(V=127.0.0.1 enc)"
  set_parm 9000 SystemEmailUserName "$(V=cmanager@localhost enc)"
  $sql -e "SET @p = $smtp_port; PREPARE s FROM 'UPDATE Parms SET IntValue = ? WHERE Code = 9000 AND ID = ''SystemSMTPServerPort'''; EXECUTE s USING @p"
  $sql -e "INSERT IGNORE INTO Parms (Code, ID, SubID, CharValue) VALUES (200054, 'Scope', '', ''), (200054, 'TenantID', '', ''), (200054, 'LastRun', '1', ''), (200054, 'InvoicesACs', '', '200,310'), (200054, 'BankTransACs', '', '310,800')"
  python3 - "$EXE.config" "$ws" <<'PY'
import re, sys
path, ws = sys.argv[1], sys.argv[2]
text = re.sub(r'\s*<appSettings>.*?</appSettings>', '', open(path, encoding='utf-8-sig').read(), flags=re.S)
app = ('\n  <appSettings>\n    <add key="XeroApiBaseURL" value="%s/xero/api.xro/2.0" />\n'
       '    <add key="XeroIdentityURL" value="%s/xero/identity/connect/token" />\n  </appSettings>') % (ws, ws)
# NorteVo's SMS providers and SOLMELIN's vehicle, MOT and Files API services, in stubs/WebServices.
for key, url in (('ClockworkBaseURL', '/clockwork'), ('MessagingServicesURL', '/dynmark/messaging'), ('ComapiBaseURL', '/comapi/apispaces/'),
                 ('UKVDBaseURL', '/ukvd'), ('DVLABaseURL', '/dvla'), ('MOTHistoryBaseURL', '/mot/'), ('DVSATokenURL', '/dvsa/token'),
                 ('FilesAPIURL', '/files/api/v1/Files')):
    app = app.replace('  </appSettings>', '    <add key="%s" value="%s%s" />\n  </appSettings>' % (key, ws, url))
open(path, 'w', encoding='utf-8').write(text.replace('</configSections>', '</configSections>' + app, 1))
PY
}
enc() { csharp -r:"$BIN/NorteVo.dll" -e "print(NorteVo.TDES.EncryptString(System.Environment.GetEnvironmentVariable(\"V\")));" ; }
start_stand_ins
[ "${1:-}" = --stand-ins ] && exit 0

# --- company database entry ---------------------------------------------------------------------
# Mono keeps My.Settings in ~/.local/share/<company>/<exe>_Url_<sha1 of the exe's file URL>/user.config.
dir=${XDG_DATA_HOME:-$HOME/.local/share}/cManagerRapidUpdate/cManagerRapidUpdate.exe_Url_$(printf %s "file://$EXE" | sha1sum | cut -c1-40)
mkdir -p "$dir"
if [ -n "${CMANAGER_COMPANY:-}" ]; then
  IFS='|' read -r c_name c_server c_db c_user c_pwd <<<"$CMANAGER_COMPANY"
  c_user=$(V=$c_user enc); c_pwd=$(V=$c_pwd enc)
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
# The URL settings name the stand-in; the rest of the saved settings stay (an empty company entry opens the
# dialog).
python3 - "$dir/user.config" "http://127.0.0.1:${WS_PORT:-18480}" <<'PY'
import os, re, sys
path, ws = sys.argv[1], sys.argv[2]
text = open(path, encoding='utf-8-sig').read() if os.path.exists(path) else ('<?xml version="1.0" encoding="utf-8"?>\n<configuration>\n'
       '  <userSettings><cManagerRapidUpdate.My.MySettings>\n</cManagerRapidUpdate.My.MySettings></userSettings>\n</configuration>\n')
for name, url in (('BankHolidaysURL', '/bank-holidays.json'), ('InsurerListBaseURL', '/lists/'), ('OrgListBaseURL', '/lists/')):
    text = re.sub(r'\s*<setting name="%s".*?</setting>' % name, '', text, flags=re.S).replace('</cManagerRapidUpdate.My.MySettings>',
        '  <setting name="%s" serializeAs="String"><value>%s%s</value></setting>\n</cManagerRapidUpdate.My.MySettings>' % (name, ws, url), 1)
open(path, 'w', encoding='utf-8').write(text)
PY

cd "$BIN"
if [ -n "${DISPLAY:-}" ]; then
  exec mono "$EXE" "$@"
else
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$EXE" "$@"
fi
