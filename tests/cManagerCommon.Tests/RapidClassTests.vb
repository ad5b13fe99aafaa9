Imports System.Net
Imports System.Xml.Linq
Imports cManagerCommon
Imports SOLMELIN

''' <summary>
''' The portal's A2A SOAP service (PIP, document/literal bare) as the test answers it: the operation
''' is the body's first element, its fields are unqualified. Claims holds applicationId ->
''' activityEngineGuid; a token other than AccessToken gets Failure "Bad Token"; refreshToken issues
''' a new AccessToken; operations not handled here get a SOAP fault.
''' </summary>
Friend Class A2APortal
    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Public ReadOnly Claims As New Dictionary(Of String, String)
    Public ReadOnly Locked As New List(Of String)
    Public ReadOnly ClaimXML As New List(Of String)
    Public AccessToken As String = "token-1"

    Public Function Reply(pRequest As HttpListenerRequest, pBody As String) As (Integer, String, String)
        Dim lOp As XElement = XDocument.Parse(pBody).Root.Element(Soap + "Body").Elements().First()
        Dim v = Function(pName As String) lOp.Descendants(pName).Select(Function(e) e.Value).FirstOrDefault()
        If lOp.Name.LocalName = "refreshToken" Then
            AccessToken = "token-" & (Integer.Parse(AccessToken.Substring(6)) + 1)
            Return Envelope("refreshTokenResponse", "tokenResponse", "Ok", "", "<accessToken>" & AccessToken & "</accessToken><refreshToken>refresh-" & AccessToken &
                            "</refreshToken><accessTokenExpiresIn>3600</accessTokenExpiresIn><refreshTokenExpiresIn>7200</refreshTokenExpiresIn>")
        End If
        If v("accessToken") <> AccessToken Then Return Envelope(lOp.Name.LocalName & "Response", "response", "Failure", "Bad Token", "")
        Select Case lOp.Name.LocalName
            Case "lockClaim"
                Dim lGuid As String = Nothing
                If Not Claims.TryGetValue(v("applicationId"), lGuid) OrElse lGuid <> v("activityEngineGuid") Then
                    Return Envelope("lockClaimResponse", "response", "Error", "Claim " & v("applicationId") & " not found", "<trace>lockClaim " & v("applicationId") & "</trace>")
                End If
                Locked.Add(v("applicationId"))
                Return Envelope("lockClaimResponse", "response", "Ok", "", "")
            Case "addClaim"
                ClaimXML.Add(v("claimXML"))
                Dim lID As String = "RTA" & (Claims.Count + 1).ToString("0000000000000")
                Claims(lID) = Guid.NewGuid().ToString()
                Return Envelope("addClaimResponse", "claimInfoResponse", "Ok", "", "<claimInfo><activityEngineGuid>" & Claims(lID) & "</activityEngineGuid><applicationId>" & lID &
                                "</applicationId><phaseCacheId>ClaimSubmitted</phaseCacheId><phaseCacheName>Claim submitted</phaseCacheName></claimInfo>")
            Case Else
                Return (500, "text/xml; charset=utf-8", "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & Soap.NamespaceName &
                        """><soap:Body><soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & lOp.Name.LocalName & " is not served</faultstring></soap:Fault></soap:Body></soap:Envelope>")
        End Select
    End Function

    Private Shared Function Envelope(pResponse As String, pWrapper As String, pCode As String, pMessage As String, pData As String) As (Integer, String, String)
        Return (200, "text/xml; charset=utf-8", "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & Soap.NamespaceName & """><soap:Body><ns2:" & pResponse &
                " xmlns:ns2=""http://wstk.pip.crif.com/""><" & pWrapper & "><code>" & pCode & "</code><message>" & pMessage & "</message>" & pData & "</" & pWrapper & "></ns2:" & pResponse &
                "></soap:Body></soap:Envelope>")
    End Function
End Class

''' <summary>
''' The A2A SOAP claim lifecycle through RapidClass, whose proxy is pointed at gRapidURL_a2a before
''' every call. The user holds a valid token, so no token call is made unless the portal refuses it.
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

    Friend Shared Function PortalUser(pID As String) As User
        Return New User With {.ID = pID, .AlternateID = "portal-" & pID, .AccessToken = "token-1", .AccessTokenValidUntil = Now.AddHours(1),
                              .RefreshToken = "refresh-token-1", .RefreshTokenValidUntil = Now.AddHours(2)}
    End Function

    <Fact>
    Public Sub LockClaim_SendsTheCaseClaimKeysAndReportsTheOutcome()
        Dim lPortal As New A2APortal
        lPortal.Claims("RTA0000000000042") = "5f0e8a52-8c1e-4a5b-9d0e-3f6a1b2c3d4e"
        Using lServer As New LoopbackServer(AddressOf lPortal.Reply)
            cManagerSettings.gRapidURL_a2a = lServer.Url
            cManagerSettings.gCMSPathSystem = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "cmclib-" & Guid.NewGuid().ToString("N"))).FullName
            Dim lRapid As New RapidClass

            Dim lOk = lRapid.LockClaim(PortalUser("BATCH"), New [Case] With {.AlternativeID = "RTA0000000000042::5f0e8a52-8c1e-4a5b-9d0e-3f6a1b2c3d4e"})
            Assert.Equal(PIPWSWebReference.responseCode.Ok, lOk.ResponseCode)
            Assert.Equal("RTA0000000000042", Assert.Single(lPortal.Locked))

            ' The portal's Error: RapidClass keeps the request (case 0: under the system path) and throws the message.
            Dim lError = Assert.ThrowsAny(Of Exception)(Sub() lRapid.LockClaim(PortalUser("BATCH"), New [Case] With {.AlternativeID = "RTA0000000000043::5f0e8a52-8c1e-4a5b-9d0e-3f6a1b2c3d4e"}))
            Assert.Equal("Claim RTA0000000000043 not found", lError.Message)
            Assert.Contains("<applicationId>RTA0000000000043</applicationId>", IO.File.ReadAllText(Assert.Single(IO.Directory.GetFiles(cManagerSettings.gCMSPathSystem))))
            IO.Directory.Delete(cManagerSettings.gCMSPathSystem, True)

            ' A SOAP fault is not caught: the proxy's SoapException reaches the caller.
            Dim lFault = Assert.ThrowsAny(Of System.Web.Services.Protocols.SoapException)(Sub() lRapid.UnLockClaim(PortalUser("BATCH"), New [Case] With {.AlternativeID = "RTA0000000000042::x"}))
            Assert.Contains("unlockClaim is not served", lFault.Message)
        End Using
    End Sub

    <Fact>
    Public Sub LockClaim_BadTokenRefreshesTheTokenOnceAndResends()
        Dim lPortal As New A2APortal With {.AccessToken = "token-7"}
        lPortal.Claims("RTA0000000000042") = "guid-42"
        Using lServer As New LoopbackServer(AddressOf lPortal.Reply)
            cManagerSettings.gRapidURL_a2a = lServer.Url
            cManagerSettings.gConn = Conn
            Dim lUser As User = PortalUser(NewUser())

            Dim lResult = New RapidClass().LockClaim(lUser, New [Case] With {.AlternativeID = "RTA0000000000042::guid-42"})

            Assert.Equal(PIPWSWebReference.responseCode.Ok, lResult.ResponseCode)
            Assert.Equal(3, lServer.Requests.Count)    ' lockClaim (Bad Token), refreshToken, lockClaim
            Assert.Equal("token-8", lUser.AccessToken)
            Assert.Equal("refresh-token-8", lUser.RefreshToken)
            Assert.InRange(lUser.AccessTokenValidUntil.Value, Now.AddSeconds(3500), Now.AddSeconds(3600))
            Dim lStored As New User With {.ID = lUser.ID}
            lStored.GetDetails(Conn, False, False, 0, 0)
            Assert.Equal("token-8", lStored.AccessToken)
        End Using
    End Sub

End Class
