' Example: cManagerCommon's settings read from the database (FormSubs.readDBSettings) and one Claims Portal
' REST call, the system process version, against the web-services stand-in. The code 6 parameter rows it
' reads (URL, APIVERSION_RTA, AUTHURL, CLIENTID, CLIENTSECRET) are those scripts/start.sh --stand-ins writes.
' Argument: the connection string.
Imports cManagerCommon
Imports SOLMELIN

Module Program
    Sub Main(args As String())
        cManagerSettings.gConn = If(args.Length > 0, args(0), "Server=127.0.0.1,14330;database=cmanager;uid=cmanager;pwd=cmanager")
        If Not FormSubs.readDBSettings(False, Nothing, False) Then
            Console.WriteLine("FormSubs.readDBSettings failed")
            Environment.Exit(1)
        End If
        Console.WriteLine("FormSubs.readDBSettings: company " & cManagerSettings.gCompanyName & ", open cases in " & cManagerSettings.gCMSPathOpen)

        ' As the batch does before its Claims Portal calls: the client ID (held encrypted) and a token.
        Dim lParm = Function(pID As String) cManagerSettings.gParameters.First(Function(p) p.Code = 6 AndAlso p.ID = pID).CharValue
        cManagerSettings.gClaimsPortal_Client_ID = NorteVo.TDES.DecryptString(lParm("CLIENTID"))
        Dim lToken As String = FormSubs.GetClaimsPortalToken().access_token

        Dim lVersion = New ClaimsPortal().GetSystemProcessVersion(lParm("URL"), New User With {.ID = "BATCH"}, "rta", lParm("APIVERSION_RTA"), lToken)
        Console.WriteLine("ClaimsPortal.GetSystemProcessVersion: " & lVersion.ProcessName & " " & lVersion.VersionMajor & "." & lVersion.VersionMinor)
    End Sub
End Module
