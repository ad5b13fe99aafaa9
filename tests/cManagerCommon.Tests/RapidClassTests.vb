Imports cManagerCommon
Imports SOLMELIN

''' <summary>
''' The A2A SOAP calls through RapidClass, whose proxy is pointed at gRapidURL_a2a before every call, against the
''' project's Claims Portal stand-in (stubs/WebServices, started by test.sh; WS_PORT) and its login CMPORTAL01.
''' </summary>
<Collection("cManagerSettings")>
Public Class RapidClassTests

    Friend Shared ReadOnly Conn As String = If(Environment.GetEnvironmentVariable("CMANAGER_TEST_CONN"), "Server=127.0.0.1,14330;database=cmanager;uid=cmanager;pwd=cmanager")
    Friend Shared ReadOnly WS As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("WS_PORT"), "18480")

    ''' <summary>Test set-up rows the library has no call for (users are kept elsewhere).</summary>
    Friend Shared Sub Exec(pSql As String, ParamArray pValues As Object())
        Using lConn As New Data.SqlClient.SqlConnection(Conn), lCmd As New Data.SqlClient.SqlCommand(pSql, lConn)
            For i As Integer = 0 To pValues.Length - 1
                lCmd.Parameters.AddWithValue("@p" & i, pValues(i))
            Next
            lConn.Open()
            lCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A new fee earner of this test run, with the contact details the claim forms need.</summary>
    Friend Shared Function NewUser() As String
        Dim lID As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Exec("INSERT INTO Users (ID, Forename, Surname, WorkPhone, EmailAddress, Revoked) VALUES (@p0, 'Fiona', 'Earner', '0161 496 0000', 'fiona@ourfirm.test', 'N')", lID)
        Return lID
    End Function

    ''' <summary>The user pID as the stand-in's portal user, with no token yet; the A2A login and URLs as FormSubs.readDBSettings sets them.</summary>
    Friend Shared Function PortalUser(pID As String) As User
        cManagerSettings.gConn = Conn
        cManagerSettings.gRapidURL_a2a = WS & "/claimsportal/soap/pip"
        cManagerSettings.gRapidURL_elpl = WS & "/claimsportal/soap/elpl"
        cManagerSettings.gRapidUserID = "CMPORTAL01"
        cManagerSettings.gRapidPassword = "portal-test-pass"
        Return New User With {.ID = pID, .AlternateID = "CMPORTAL01"}
    End Function

    <Fact>
    Public Sub LockClaim_PortalErrorIsThrownWithTheRequestKept()
        Dim lUser As User = PortalUser("BATCH")
        cManagerSettings.gCMSPathSystem = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "cmclib-" & Guid.NewGuid().ToString("N"))).FullName

        ' The portal's Error (no such claim): RapidClass keeps the request (case 0: under the system path) and throws the message.
        Dim lError = Assert.ThrowsAny(Of Exception)(Sub() Call New RapidClass().LockClaim(lUser, New [Case] With {.AlternativeID = "RTA0000000099999::5f0e8a52-8c1e-4a5b-9d0e-3f6a1b2c3d4e"}))
        Assert.Equal("no claim RTA0000000099999", lError.Message)
        Assert.Contains("<applicationId>RTA0000000099999</applicationId>", IO.File.ReadAllText(Assert.Single(IO.Directory.GetFiles(cManagerSettings.gCMSPathSystem))))
        IO.Directory.Delete(cManagerSettings.gCMSPathSystem, True)
    End Sub

    <Fact>
    Public Sub LockClaim_BadTokenGetsANewTokenAndResends()
        Dim lUser As User = PortalUser(NewUser())
        Dim lStatus = New RapidClass().GetClaimsStatus(lUser, "RTA0000000001001")
        lUser.AccessToken = "expired-token"
        lUser.RefreshToken = "expired-refresh-token"

        ' Bad Token, the refresh refused too: a new login, stored with the user, and the call sent again.
        Dim lResult = New RapidClass().LockClaim(lUser, New [Case] With {.AlternativeID = "RTA0000000001001::" & CType(lStatus.ReturnData, PIPWSWebReference.claimInfo).activityEngineGuid})

        Assert.Equal(PIPWSWebReference.responseCode.Ok, lResult.ResponseCode)
        Assert.NotEqual("expired-token", lUser.AccessToken)
        Assert.InRange(lUser.AccessTokenValidUntil.Value, Now.AddSeconds(3500), Now.AddSeconds(3600))
        Dim lStored As New User With {.ID = lUser.ID}
        lStored.GetDetails(Conn, False, False, 0, 0)
        Assert.Equal(lUser.AccessToken, lStored.AccessToken)
        Call New RapidClass().UnLockClaim(lUser, New [Case] With {.AlternativeID = "RTA0000000001001::"})
    End Sub

End Class
