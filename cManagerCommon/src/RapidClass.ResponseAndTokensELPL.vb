' Wraps the ELPL claims portal web service calls for exiting a rejected claim, getting, refreshing
' and renewing access tokens, and changing the service password, and each of these calls returns a
' RapidClassResponse. GetClaimsPortalToken_ELPL is the entry point for tokens: it checks the
' user's cached access and refresh tokens and their expiry times, calls GetToken_ELPL or
' RefreshToken_ELPL when needed, and UpdateToken_ELPL saves the result back to the user record.
' GetToken_ELPL recovers from credential errors by reloading the stored service credentials or by
' calling ChangePassword_ELPL, which puts the new password into the shared settings and into each
' configured database. Each method that calls the service first points the shared a2a_ELPL client
' at gRapidURL_elpl and sets its timeout, and the shared gRapidUserID and gRapidPassword settings
' are read and rewritten across these methods.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports cManagerCommon.ELPLWSWebReference
Imports Microsoft.SqlServer.Management.Smo
Imports MimeKit
Imports Newtonsoft.Json
Imports RestSharp

Partial Public Class RapidClass

#Region "ELPL"

    ''' <summary>
    ''' Common result of the ELPL calls: ResponseCode holds the service code converted by numeric
    ''' value into the PIP enum, Message the service message, ResponseString the text built by
    ''' ErrorInfo on error, and ReturnData the call-specific payload, which is left as Nothing when
    ''' the call did not succeed.
    ''' </summary>
    Public Structure RapidClassResponse
        Dim ResponseCode As cManagerCommon.PIPWSWebReference.responseCode
        Dim ResponseString As String
        Dim Message As String
        Dim ReturnData As Object
        Dim GRPRClaimDeleted As Integer
    End Structure

    ''' <summary>
    ''' Sends an exitRejectedClaim for the case and, on Ok, passes back the new application ID,
    ''' phase cache ID and upper-cased activity engine GUID through the ByRef parameters, with the
    ''' claim info copied into a PIP claimInfo in ReturnData.
    ''' </summary>
    Public Function ExitRejectedClaim_ELPL(ByVal pUser As SOLMELIN.User,
                                          ByVal pCase As SOLMELIN.Case,
                                          ByRef pnewApplicationID As String,
                                          ByRef pnewClaimStatusID As String,
                                          ByRef pnewActivityEngineGUID As String) As RapidClassResponse

        Dim thisresponse As RapidClassResponse
        ' Assigning Nothing to a structure resets every field to its default, so ResponseCode is
        ' zero and ReturnData is Nothing until a branch below sets them.
        thisresponse = Nothing

        a2a_ELPL.Url = gRapidURL_elpl
        ' 60 * 2000 milliseconds is 120000 ms, that is two minutes per call.
        a2a_ELPL.Timeout = (60 * 2000)

        Dim thisRequest As New cManagerCommon.ELPLWSWebReference.exitRejectedClaim
        ' The token comes from the cached user token when it is still valid, so a stale token can
        ' reach the server and come back as "Bad Token", handled below.
        thisRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        thisRequest.claimData = New cManagerCommon.ELPLWSWebReference.claimData
        ' AlternativeID holds both IDs in one string: characters 0 to 15 are the application ID,
        ' the two characters at 16 and 17 are skipped, and the activity engine GUID runs from 18
        ' to the end, so the string must be at least 18 characters long.
        thisRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        thisRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim thisResponseTokenResponse As cManagerCommon.ELPLWSWebReference.exitRejectedClaimResponse
        Dim mustGetNewToken = True
        ' The call repeats only when the server answers Failure with "Bad Token"; any other answer
        ' ends the loop after one pass.
        While mustGetNewToken

            mustGetNewToken = False
            thisResponseTokenResponse = a2a_ELPL.exitRejectedClaim(thisRequest)

            If thisResponseTokenResponse.claimInfoResponse.codeSpecified Then
                ' The ELPL code is stored by its numeric value in the PIP enum field of the shared
                ' response structure.
                thisresponse.ResponseCode = CType(thisResponseTokenResponse.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case thisResponseTokenResponse.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = thisResponseTokenResponse.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = thisResponseTokenResponse.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = thisResponseTokenResponse.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper


                        ' The ELPL and PIP claimInfo types are distinct generated classes, so
                        ' their properties are copied by reflection from the ELPL object onto a
                        ' new PIP object before it is returned.
                        Dim claimInfo As New PIPWSWebReference.claimInfo
                        Dim toProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim fromProperties As System.Reflection.PropertyInfo() = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(fromProperties, toProperties, thisResponseTokenResponse.claimInfoResponse.claimInfo, claimInfo)
                        thisresponse.ReturnData = claimInfo

                    Case ELPLWSWebReference.responseCode.Error
                        thisresponse.Message = thisResponseTokenResponse.claimInfoResponse.message
                        ' The frame-0 method name is this method's own name, passed to ErrorInfo
                        ' together with the request and the server message and trace.
                        thisresponse.ResponseString = ErrorInfo(pCase, thisRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, thisResponseTokenResponse.claimInfoResponse.message, thisResponseTokenResponse.claimInfoResponse.trace, pUser)

                    Case ELPLWSWebReference.responseCode.Failure
                        If thisResponseTokenResponse.claimInfoResponse.message = "Bad Token" Then
                            ' Passing True makes GetClaimsPortalToken_ELPL refresh the token
                            ' instead of returning the cached one, so the retry goes out with a
                            ' different token.
                            thisRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            mustGetNewToken = True
                        Else
                            thisresponse.Message = thisResponseTokenResponse.claimInfoResponse.message
                            thisresponse.ResponseString = ErrorInfo(pCase, thisRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, thisResponseTokenResponse.claimInfoResponse.message, thisResponseTokenResponse.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' A response without a code is treated as unusable and raised instead of being
                ' returned.
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While
        Return thisresponse
    End Function

    ''' <summary>
    ''' Requests a new token pair for the service user acting as the given user, or as the service
    ''' user itself when pBulkTransferNotifications is set, and retries after credential problems by
    ''' reloading or changing the service password.
    ''' </summary>
    Public Function GetToken_ELPL(ByVal pUser As SOLMELIN.User, ByVal pBulkTransferNotifications As Boolean) As RapidClassResponse
        Dim thisresponse As RapidClassResponse
        thisresponse = Nothing

        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = (60 * 2000)

        Dim thisRequest As New cManagerCommon.ELPLWSWebReference.getToken
        thisRequest.userID = gRapidUserID
        thisRequest.password = gRapidPassword
        If pBulkTransferNotifications Then
            thisRequest.userAsID = gRapidUserID
        Else
            thisRequest.userAsID = pUser.AlternateID
        End If
        thisRequest.clientID = gClaimsPortalClientID

        Dim thisResponseTokenResponse As cManagerCommon.ELPLWSWebReference.getTokenResponse
        Dim mustGetNewToken = True
        Dim passwordChangeAttempted = False
        ' The counter is raised before each call and checked as <= 3 before the next, so it runs
        ' 1, 2, 3, 4 and at most four getToken calls are made.
        Dim passwordChangeCounter = 0

        While mustGetNewToken And passwordChangeCounter <= 3

            passwordChangeCounter += 1
            mustGetNewToken = False
            ' Every request reuses thisRequest, so only the password field changed by the recovery
            ' steps differs between attempts.
            thisResponseTokenResponse = a2a_ELPL.getToken(thisRequest)
            thisresponse.ResponseCode = CType(thisResponseTokenResponse.tokenResponse.code, PIPWSWebReference.responseCode)
            Select Case thisResponseTokenResponse.tokenResponse.code
                Case ELPLWSWebReference.responseCode.Ok
                    thisresponse.ReturnData = thisResponseTokenResponse.tokenResponse
                Case ELPLWSWebReference.responseCode.Error
                    ' Each Error reply is reported through the error handler along with the
                    ' attempt number, whether or not it is recovered from.
                    NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("GetToken ELPL Error " + cManagerSettings.gRapidUserID), "TryCount: " + passwordChangeCounter.ToString + " Message :" + thisResponseTokenResponse.tokenResponse.message, False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
                    If thisResponseTokenResponse.tokenResponse.message.ToLower = "please set a new password" Or
                        thisResponseTokenResponse.tokenResponse.message.ToLower = "login failed or expired credential" Then
                        ' "please set a new password" always leads straight to a password change,
                        ' while "login failed or expired credential" first reloads the stored
                        ' credentials and only changes the password if it happens again after that
                        ' reload.
                        If passwordChangeAttempted Or thisResponseTokenResponse.tokenResponse.message.ToLower = "please set a new password" Then
                            ChangePassword_ELPL(pUser)
                            ' ChangePassword_ELPL updates gRapidPassword only when the change
                            ' succeeds, so after a failed change the retry uses the old password
                            ' again.
                            thisRequest.password = cManagerSettings.gRapidPassword
                        Else
                            Dim thisParm As New SOLMELIN.Parm
                            thisParm.Code = 6
                            thisParm.ID = "RAPIDUSER"
                            thisParm.GetParmRecord(cManagerSettings.gConn, gParameters, True)
                            ' The parameter text has the form
                            ' userID|||||password\\\\\defaultAsUser; with "abc|||||pw\\\\\xyz" the
                            ' first separator is at 3, the user is "abc", the password starts at 3
                            ' + 5 = 8 with length 10 - 3 - 5 = 2 giving "pw", and the default user
                            ' starts at 10 + 5 = 15 giving "xyz".
                            If thisParm.CharValue.Length > 0 And thisParm.CharValue.Contains("|||||") Then
                                gRapidUserID = thisParm.CharValue.Substring(0, thisParm.CharValue.IndexOf("|||||"))
                                cManagerSettings.gRapidPassword = thisParm.CharValue.Substring(thisParm.CharValue.IndexOf("|||||") + 5, thisParm.CharValue.IndexOf("\\\\\") - gRapidUserID.Length - 5)
                                gRapidDefaultAsUser = thisParm.CharValue.Substring(thisParm.CharValue.IndexOf("\\\\\") + 5)
                                thisRequest.password = gRapidPassword
                                ' Marks that the stored credentials have been reloaded once, so a
                                ' second "login failed" reply goes to ChangePassword_ELPL instead
                                ' of another reload.
                                passwordChangeAttempted = True
                            End If
                        End If
                        mustGetNewToken = True
                    Else
                        ' Any other error message ends the loop with ReturnData left as Nothing,
                        ' which GetClaimsPortalToken_ELPL treats as no token.
                        thisresponse.Message = thisResponseTokenResponse.tokenResponse.message
                        thisresponse.ResponseString = ErrorInfo(Nothing, thisRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, thisResponseTokenResponse.tokenResponse.message, thisResponseTokenResponse.tokenResponse.trace, pUser)
                    End If
                ' Failure replies are handled exactly like Error replies above, with the same
                ' recovery for the two credential messages.
                Case ELPLWSWebReference.responseCode.Failure
                    NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("GetToken ELPL Failure " + cManagerSettings.gRapidUserID), "TryCount: " + passwordChangeCounter.ToString + " Message :" + thisResponseTokenResponse.tokenResponse.message, False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
                    If thisResponseTokenResponse.tokenResponse.message.ToLower = "please set a new password" Or
                        thisResponseTokenResponse.tokenResponse.message.ToLower = "login failed or expired credential" Then
                        If passwordChangeAttempted Or thisResponseTokenResponse.tokenResponse.message.ToLower = "please set a new password" Then
                            ChangePassword_ELPL(pUser)
                            thisRequest.password = cManagerSettings.gRapidPassword
                        Else
                            Dim thisParm As New SOLMELIN.Parm
                            thisParm.Code = 6
                            thisParm.ID = "RAPIDUSER"
                            thisParm.GetParmRecord(cManagerSettings.gConn, gParameters, True)
                            If thisParm.CharValue.Length > 0 And thisParm.CharValue.Contains("|||||") Then
                                gRapidUserID = thisParm.CharValue.Substring(0, thisParm.CharValue.IndexOf("|||||"))
                                cManagerSettings.gRapidPassword = thisParm.CharValue.Substring(thisParm.CharValue.IndexOf("|||||") + 5, thisParm.CharValue.IndexOf("\\\\\") - gRapidUserID.Length - 5)
                                gRapidDefaultAsUser = thisParm.CharValue.Substring(thisParm.CharValue.IndexOf("\\\\\") + 5)
                                thisRequest.password = gRapidPassword
                                passwordChangeAttempted = True
                            End If
                        End If
                        mustGetNewToken = True
                    Else
                        thisresponse.Message = thisResponseTokenResponse.tokenResponse.message
                        thisresponse.ResponseString = ErrorInfo(Nothing, thisRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, thisResponseTokenResponse.tokenResponse.message, thisResponseTokenResponse.tokenResponse.trace, pUser)
                    End If
            End Select
        End While

        Return thisresponse
    End Function

    ''' <summary>
    ''' Trades the user's stored refresh token for a new token pair with a single call and no retry.
    ''' </summary>
    Public Function RefreshToken_ELPL(ByVal pUser As SOLMELIN.User) As RapidClassResponse
        Dim thisresponse As RapidClassResponse
        thisresponse = Nothing

        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = (60 * 2000)

        Dim thisRequest As New cManagerCommon.ELPLWSWebReference.refreshToken
        thisRequest.userID = gRapidUserID
        thisRequest.userAsID = pUser.AlternateID
        thisRequest.clientID = gClaimsPortalClientID
        ' The refresh token read here is the one UpdateToken_ELPL last saved on the user.
        thisRequest.refreshToken1 = pUser.RefreshToken

        Dim thisResponseTokenResponse As cManagerCommon.ELPLWSWebReference.refreshTokenResponse
        thisResponseTokenResponse = a2a_ELPL.refreshToken(thisRequest)

        If thisResponseTokenResponse.tokenResponse.codeSpecified Then
            thisresponse.ResponseCode = CType(thisResponseTokenResponse.tokenResponse.code, PIPWSWebReference.responseCode)
            Select Case thisResponseTokenResponse.tokenResponse.code
                Case ELPLWSWebReference.responseCode.Ok
                    thisresponse.ReturnData = thisResponseTokenResponse.tokenResponse
                Case ELPLWSWebReference.responseCode.Error
                    thisresponse.Message = thisResponseTokenResponse.tokenResponse.message
                    thisresponse.ResponseString = ErrorInfo(Nothing, thisRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, thisResponseTokenResponse.tokenResponse.message, thisResponseTokenResponse.tokenResponse.trace, pUser)
                Case ELPLWSWebReference.responseCode.Failure
                    thisresponse.Message = thisResponseTokenResponse.tokenResponse.message
                    ' On "Bad Token" the token response itself is returned as ReturnData, so
                    ' GetClaimsPortalToken_ELPL can read its message and fall back to a full
                    ' GetToken_ELPL.
                    If thisResponseTokenResponse.tokenResponse.message = "Bad Token" Then
                        thisresponse.ReturnData = thisResponseTokenResponse.tokenResponse
                    Else
                        thisresponse.ResponseString = ErrorInfo(Nothing, thisRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, thisResponseTokenResponse.tokenResponse.message, thisResponseTokenResponse.tokenResponse.trace, pUser)
                    End If
            End Select
        Else
            Throw New Exception("Some Serious Error Occurred")
        End If

        Return thisresponse

    End Function

    ''' <summary>
    ''' Changes the service password to a newly generated one, with up to three attempts, and on
    ''' success saves it in the settings and in the configured databases.
    ''' </summary>
    Public Function ChangePassword_ELPL(ByVal pUser As SOLMELIN.User) As RapidClassResponse
        Dim thisresponse As RapidClassResponse
        thisresponse = Nothing

        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = (60 * 2000)

        Dim thisRequest As New cManagerCommon.ELPLWSWebReference.changePassword
        thisRequest.userID = gRapidUserID
        ' The old password is set once, so every attempt changes from the same current password.
        thisRequest.oldPassword = gRapidPassword
        Dim newPassword As String = gRapidPassword
        Dim thisChangeResponse As cManagerCommon.ELPLWSWebReference.changePasswordResponse
        Dim mustGetNewToken As Boolean = True
        Dim tryCount As Integer = 0
        ' tryCount is checked as <= 2 before it is raised, so it runs 1, 2, 3 and at most three
        ' changePassword calls are made.
        While mustGetNewToken And tryCount <= 2
            tryCount += 1
            mustGetNewToken = False
            ' Each attempt generates a fresh 15-character password using lowercase, uppercase,
            ' digits and the listed special characters.
            newPassword = (New PasswordGenerator.Password).IncludeLowercase.IncludeUppercase.IncludeNumeric.IncludeSpecial("!£$€%&/=?^'*+@#,;:.-_()").LengthRequired(15).Next
            thisRequest.newPassword = newPassword
            thisChangeResponse = a2a_ELPL.changePassword(thisRequest)
            If thisChangeResponse.stringResponse.codeSpecified Then
                thisresponse.ResponseCode = CType(thisChangeResponse.stringResponse.code, PIPWSWebReference.responseCode)
                Select Case thisChangeResponse.stringResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("ChangePassword  " + cManagerSettings.gRapidUserID), "TryCount: " + tryCount.ToString, pUserID:=pUser.ID, pAppName:=cManagerSettings.gAppName, pAppVersion:=cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, pCompanyName:=cManagerSettings.gCompanyName)
                        thisresponse.ReturnData = thisChangeResponse.stringResponse
                        ' The new password becomes the shared setting first, so GetToken_ELPL can
                        ' copy it into its retry request, and it is then written to the stored
                        ' parameter records.
                        cManagerSettings.gRapidPassword = newPassword
                        UpdateClaimsPortalPassword(newPassword)
                    Case ELPLWSWebReference.responseCode.Error
                        NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("ChangePassword ELPL Error"), "TryCount: " + tryCount.ToString + " Message :" + thisChangeResponse.stringResponse.message, pUserID:=pUser.ID, pAppName:=cManagerSettings.gAppName, pAppVersion:=cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, pCompanyName:=cManagerSettings.gCompanyName)
                        thisresponse.Message = thisChangeResponse.stringResponse.message
                        thisresponse.ResponseString = ErrorInfo(Nothing, thisRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, thisChangeResponse.stringResponse.message, thisChangeResponse.stringResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("ChangePassword ELPL Failure"), "TryCount: " + tryCount.ToString + " Message :" + thisChangeResponse.stringResponse.message, pUserID:=pUser.ID, pAppName:=cManagerSettings.gAppName, pAppVersion:=cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, pCompanyName:=cManagerSettings.gCompanyName)
                        ' A Failure with a message is retried with another generated password,
                        ' while a Failure with an empty message ends the loop and is returned as
                        ' an error.
                        If thisChangeResponse.stringResponse.message <> "" Then
                            mustGetNewToken = True
                        Else
                            thisresponse.Message = thisChangeResponse.stringResponse.message
                            thisresponse.ResponseString = ErrorInfo(Nothing, thisRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, thisChangeResponse.stringResponse.message, thisChangeResponse.stringResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While
        Return thisresponse

    End Function

    ''' <summary>
    ''' Returns an access token for the user, reusing the cached one when it has not expired and no
    ''' refresh is requested, and otherwise getting a new token pair or refreshing the current one,
    ''' saving the result on the user record.
    ''' </summary>
    Public Function GetClaimsPortalToken_ELPL(ByVal pUser As SOLMELIN.User, ByVal RefreshAccessToken As Boolean) As String
        ' A Portal ID is needed because GetToken_ELPL and RefreshToken_ELPL send AlternateID as
        ' the acting user.
        If String.IsNullOrWhiteSpace(pUser.AlternateID) Then
            Throw New Exception("User " + pUser.ID + " does not have a Portal ID. Use Tools -> Users to set one")
        End If
        Dim retVal = pUser.AccessToken
        Dim thisTokenResponse As cManagerCommon.ELPLWSWebReference.tokenResponse
        Dim mustGetNewToken As Boolean = False
        Dim mustGetNewRefreshToken As Boolean = False
        ' The checks run in order: a missing access token, a missing expiry or a past expiry
        ' forces a full getToken; otherwise a refresh request, a missing refresh token, or a
        ' missing or past refresh expiry forces a refresh; if none match, the cached token is
        ' returned unchanged.
        If String.IsNullOrWhiteSpace(pUser.AccessToken) Then
            mustGetNewToken = True
        ElseIf pUser.AccessTokenValidUntil Is Nothing Then
            mustGetNewToken = True
        ElseIf Now > pUser.AccessTokenValidUntil Then
            mustGetNewToken = True
        ElseIf RefreshAccessToken OrElse String.IsNullOrWhiteSpace(pUser.RefreshToken) Then
            mustGetNewRefreshToken = True
        ElseIf pUser.RefreshTokenValidUntil Is Nothing Then
            mustGetNewRefreshToken = True
        ElseIf Now > pUser.RefreshTokenValidUntil Then
            mustGetNewRefreshToken = True
        End If

        If mustGetNewToken Then
            ' ReturnData is set only on Ok, so Nothing here means GetToken_ELPL ended without a
            ' token.
            thisTokenResponse = GetToken_ELPL(pUser, False).ReturnData
            If thisTokenResponse Is Nothing Then
                Throw New Exception("Unable to get a Claims Portal token for user " + pUser.ID)
            End If
            retVal = thisTokenResponse.accessToken
            UpdateToken_ELPL(pUser, thisTokenResponse)
        ElseIf mustGetNewRefreshToken Then
            thisTokenResponse = RefreshToken_ELPL(pUser).ReturnData
            ' RefreshToken_ELPL returns Nothing on other errors and the response itself on "Bad
            ' Token", and both cases fall back to a full GetToken_ELPL.
            If thisTokenResponse Is Nothing OrElse thisTokenResponse.message = "Bad Token" Then
                thisTokenResponse = GetToken_ELPL(pUser, False).ReturnData
            End If
            If thisTokenResponse Is Nothing Then
                Throw New Exception("Unable to get a Claims Portal token for user " + pUser.ID)
            End If
            retVal = thisTokenResponse.accessToken
            UpdateToken_ELPL(pUser, thisTokenResponse)
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Copies the new tokens onto the user, turns the service's expires-in values into absolute
    ''' expiry times, and saves them to the database.
    ''' </summary>
    Private Sub UpdateToken_ELPL(ByVal pUser As SOLMELIN.User, ByVal pthisTokenResponse As cManagerCommon.ELPLWSWebReference.tokenResponse)
        pUser.AccessToken = pthisTokenResponse.accessToken
        pUser.RefreshToken = pthisTokenResponse.refreshToken
        Dim accessExpiry As Double
        ' The expires-in value is taken as seconds; if it does not parse, TryParse leaves 0, which
        ' becomes -30 below, so the token counts as already expired and the next lookup fetches a
        ' new one.
        Double.TryParse(pthisTokenResponse.accessTokenExpiresIn, accessExpiry)
        ' Thirty seconds are taken off as a margin, so with "3600" the token is treated as valid
        ' for 3570 seconds from now and is replaced before the server expires it.
        accessExpiry -= 30
        Dim refreshExpiry As Double
        Double.TryParse(pthisTokenResponse.refreshTokenExpiresIn, refreshExpiry)
        refreshExpiry -= 30
        pUser.AccessTokenValidUntil = Now.AddSeconds(accessExpiry)
        pUser.RefreshTokenValidUntil = Now.AddSeconds(refreshExpiry)
        pUser.UpdateAccessToken(cManagerSettings.gConn)
    End Sub

    ''' <summary>
    ''' Writes the new password to the primary database and then to the second and third databases
    ''' when both their server and database names are set, and the result is whatever the last write
    ''' returned.
    ''' </summary>
    Private Function UpdateClaimsPortalPassword(ByVal pnewPassword As String) As Boolean
        UpdateClaimsPortalPassword = True
        Dim thisConn As String = cManagerSettings.gConn

        UpdateClaimsPortalPassword = UpdateClaimsPortalPasswordToDatabase(cManagerSettings.gConn, pnewPassword)

        If cManagerSettings.gSQLServerName2 <> Nothing AndAlso cManagerSettings.gSQLDatabaseName2 <> Nothing Then
            ' The extra databases are reached with SQL authentication built from the decrypted
            ' shared SQL user ID and password plus that database's server and name.
            thisConn = "Trusted_Connection=no;uid=" + NorteVo.TDES.DecryptString(cManagerSettings.gSQLUserID) + ";pwd=" + NorteVo.TDES.DecryptString(cManagerSettings.gSQLPassword) + ";Server=" + cManagerSettings.gSQLServerName2 + ";database=" + cManagerSettings.gSQLDatabaseName2 + ";Application Name=cManager;Pooling=True"
            UpdateClaimsPortalPassword = UpdateClaimsPortalPasswordToDatabase(thisConn, pnewPassword)
        End If

        If cManagerSettings.gSQLServerName3 <> Nothing AndAlso cManagerSettings.gSQLDatabaseName3 <> Nothing Then
            thisConn = "Trusted_Connection=no;uid=" + NorteVo.TDES.DecryptString(cManagerSettings.gSQLUserID) + ";pwd=" + NorteVo.TDES.DecryptString(cManagerSettings.gSQLPassword) + ";Server=" + cManagerSettings.gSQLServerName3 + ";database=" + cManagerSettings.gSQLDatabaseName3 + ";Application Name=cManager;Pooling=True"
            UpdateClaimsPortalPassword = UpdateClaimsPortalPasswordToDatabase(thisConn, pnewPassword)
        End If


    End Function

    Private Function UpdateClaimsPortalPasswordToDatabase(ByVal pConn As String, ByVal pnewPassword As String) As Boolean
        ' Any exception is reported and then swallowed, so one failing database does not stop
        ' UpdateClaimsPortalPassword from trying the next.
        Try
            Dim thisParm As New SOLMELIN.Parm
            thisParm.Code = 6
            thisParm.ID = "RAPIDUSER"
            thisParm.GetParmRecord(pConn, gParameters, True)
            ' The record is changed only when it contains the user|||||password separator, so a
            ' blank or differently shaped value is left as it is.
            If thisParm.CharValue.Length > 0 And thisParm.CharValue.Contains("|||||") Then
                ' The current value is copied into TextValue before CharValue is overwritten, so
                ' the previous credentials stay in the record.
                thisParm.TextValue = thisParm.CharValue
                Dim thisUserid As String = thisParm.CharValue.Substring(0, thisParm.CharValue.IndexOf("|||||"))
                Dim thisOldAltUser As String = thisParm.CharValue.Substring(thisParm.CharValue.IndexOf("\\\\\") + 5)
                ' The password is rewritten only when the stored user matches the current service
                ' user, and the default acting user after the backslash separator is kept.
                If cManagerSettings.gRapidUserID = thisUserid Then
                    thisParm.CharValue = thisUserid + "|||||" + pnewPassword + "\\\\\" + thisOldAltUser
                    thisParm.UpdateParmRecord(pConn, gParameters, "SYSTEM", False)
                End If
                thisParm = Nothing
            End If
        Catch ex As Exception
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Claims Portal password not saved for " + cManagerSettings.gRapidUserID, pAppName:=cManagerSettings.gAppName, pAppVersion:=cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, pCompanyName:=cManagerSettings.gCompanyName)
        End Try
    End Function

#End Region


End Class
