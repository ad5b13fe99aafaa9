' Wraps the Claims Portal SOAP services for a user. On the PIP side it obtains, refreshes and
' caches access tokens and rotates the shared service password. On the ELPL side it locks, unlocks
' and adds claims. Each service method points the shared a2a or a2a_ELPL proxy at a URL from
' cManagerSettings and sets a 120-second timeout before sending, then reports through a
' RapidClassResponse whose ResponseCode, Message, ReturnData and ResponseString the caller
' inspects. GetClaimsPortalToken chooses between the cached token, RefreshToken and GetToken, and
' UpdateToken stores the outcome on the user. GetToken and ChangePassword both read and overwrite
' the service credentials held in cManagerSettings, so they change state shared with every other
' caller.
Imports System.Data.SqlClient
Imports MailKit.Net.Smtp
Imports MailKit
Imports MimeKit
Imports System.Windows.Forms
Imports RestSharp
Imports System.Reflection
Imports Newtonsoft.Json

Partial Public Class RapidClass

#Region "PIP"

  ''' <summary>
  ''' Requests a fresh token pair with the service credentials and retries while the portal reports
  ''' a credential problem. Only an Ok reply sets ReturnData, so an empty ReturnData after the loop
  ''' means no token was issued. ResponseCode always reflects the last attempt.
  ''' </summary>
  Public Function GetToken(pUser As SOLMELIN.User, ByVal pBulkTransferNotifications As Boolean) As RapidClassResponse
    Dim rtnValue As New RapidClassResponse
    a2a.Url = cManagerSettings.gRapidURL_a2a
    a2a.Timeout = 120000
    Dim myParams = New PIPWSWebReference.getToken()

    ' The request always authenticates as the shared service account, and only userAsID varies
    ' with the caller.
    myParams.userID = cManagerSettings.gRapidUserID
    myParams.password = cManagerSettings.gRapidPassword
    'As you are using bulk transfer process, you will not be 
    ' requesting a token on behalf of another user
    If pBulkTransferNotifications Then
      myParams.userAsID = cManagerSettings.gRapidUserID
    Else
      ' Otherwise the token is issued on behalf of the user's portal identity, held in
      ' AlternateID.
      myParams.userAsID = pUser.AlternateID
    End If

    myParams.clientID = cManagerSettings.gClaimsPortalClientID

    ' ErrorFound starts True so the body runs at least once. TryCount is checked against 3 before
    ' each pass, so at most four requests are sent, with TryCount 1 to 4.
    Dim ErrorFound As Boolean = True
    ' Records that the stored credentials have already been reloaded once, so a second 'login
    ' failed' reply escalates to a password change instead of another reload.
    Dim ChangePasswordAttempted As Boolean = False
    Dim TryCount As Integer = 0
    Do While ErrorFound And TryCount <= 3
      TryCount += 1

      ' Cleared at the start of each pass. Only the credential-problem branches set it back, so
      ' every other outcome ends the loop after this attempt.
      ErrorFound = False

      Dim myResult = a2a.getToken(myParams)

      ' We should deal with all possible responses
      ' Handling responseCodes
      rtnValue.ResponseCode = myResult.tokenResponse.code

      Select Case myResult.tokenResponse.code

        Case PIPWSWebReference.responseCode.Ok

          rtnValue.ReturnData = myResult.tokenResponse

        Case PIPWSWebReference.responseCode.Error
          ' Error replies are logged through the shared error handler with the attempt count, even
          ' when the loop goes on to retry.
          NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("GetToken Error " & cManagerSettings.gRapidUserID), "TryCount: " & TryCount.ToString & " Message :" & myResult.tokenResponse.message, False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing,
                                                         cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
          ' The comparison is case-insensitive. Only these two messages lead to a retry, and any
          ' other error text is returned to the caller.
          If myResult.tokenResponse.message.ToLower = "please set a new password" Or myResult.tokenResponse.message.ToLower = "login failed or expired credential" Then
            ' ChangePasswordAttempted is used to get the service to get password as we could be trying to set a new password
            If ChangePasswordAttempted Or myResult.tokenResponse.message.ToLower = "please set a new password" Then
              ' ChangePassword writes gRapidPassword only on success. Copying it here means the
              ' next attempt uses the new password, or the unchanged one if the change failed.
              ChangePassword(pUser)
              myParams.password = cManagerSettings.gRapidPassword
            Else
              ' Parameter record code 6, ID RAPIDUSER, holds the service user, password and
              ' default as-user in one string, split first on five '|' characters and then on five
              ' backslashes.
              Dim LWParm As New SOLMELIN.Parm
              LWParm.Code = 6
              LWParm.ID = "RAPIDUSER"
              LWParm.GetParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, True)
              If LWParm.CharValue.Length > 0 And LWParm.CharValue.Contains("|||||") Then
                cManagerSettings.gRapidUserID = LWParm.CharValue.Substring(0, LWParm.CharValue.IndexOf("|||||"))
                ' For 'abc|||||xyz\\\\\def' the first separator is at index 3, so the user is
                ' 'abc'. The password starts at 8 with length 11 - 3 - 5 = 3, giving 'xyz', and
                ' the default as-user starts at 16, giving 'def'. The record must hold both
                ' separators in that order.
                cManagerSettings.gRapidPassword = LWParm.CharValue.Substring(LWParm.CharValue.IndexOf("|||||") + 5, LWParm.CharValue.IndexOf("\\\\\") - cManagerSettings.gRapidUserID.Length - 5)
                cManagerSettings.gRapidDefaultAsUser = LWParm.CharValue.Substring(LWParm.CharValue.IndexOf("\\\\\") + 5)
                myParams.password = cManagerSettings.gRapidPassword
                ' Set only when the record parsed. If the record lacks the separator, the next
                ' 'login failed' reply reloads again rather than changing the password.
                ChangePasswordAttempted = True
              End If
            End If
            ' Retries with whichever password was just installed; the loop guard still caps the
            ' total number of attempts.
            ErrorFound = True
          Else
            rtnValue.Message = myResult.tokenResponse.message
            ' ErrorInfo builds ResponseString from the request, the current method's name taken
            ' from the stack trace, and the portal's message and trace.
            rtnValue.ResponseString = ErrorInfo(Nothing, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.tokenResponse.message, myResult.tokenResponse.trace, pUser)
          End If


        ' Failure replies are handled exactly like Error replies apart from the logged exception
        ' text, so keep the two branches in step when changing either.
        Case PIPWSWebReference.responseCode.Failure
          ' We should check that either:
          ' The login credentials were incorrect
          ' The user is not active
          ' Password has expired
          ' Bespoke Rule is broken
          NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("GetToken Failure  " & cManagerSettings.gRapidUserID), "TryCount: " & TryCount.ToString & " Message :" & myResult.tokenResponse.message, False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing,
                                                         cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)

          If myResult.tokenResponse.message.ToLower = "please set a new password" Or myResult.tokenResponse.message.ToLower = "login failed or expired credential" Then
            ' ChangePasswordAttempted is used to get the service to get password as we could be trying to set a new password
            If ChangePasswordAttempted Or myResult.tokenResponse.message.ToLower = "please set a new password" Then
              ChangePassword(pUser)
              myParams.password = cManagerSettings.gRapidPassword
            Else
              Dim LWParm As New SOLMELIN.Parm
              LWParm.Code = 6
              LWParm.ID = "RAPIDUSER"
              LWParm.GetParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, True)
              If LWParm.CharValue.Length > 0 And LWParm.CharValue.Contains("|||||") Then
                cManagerSettings.gRapidUserID = LWParm.CharValue.Substring(0, LWParm.CharValue.IndexOf("|||||"))
                cManagerSettings.gRapidPassword = LWParm.CharValue.Substring(LWParm.CharValue.IndexOf("|||||") + 5, LWParm.CharValue.IndexOf("\\\\\") - cManagerSettings.gRapidUserID.Length - 5)
                cManagerSettings.gRapidDefaultAsUser = LWParm.CharValue.Substring(LWParm.CharValue.IndexOf("\\\\\") + 5)
                myParams.password = cManagerSettings.gRapidPassword
                ChangePasswordAttempted = True
              End If
            End If
            ErrorFound = True
          Else
            rtnValue.Message = myResult.tokenResponse.message
            rtnValue.ResponseString = ErrorInfo(Nothing, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.tokenResponse.message, myResult.tokenResponse.trace, pUser)
          End If

        ' Any other code leaves ErrorFound False and ReturnData empty, which ends the loop.
        Case Else

          ' We should never see this  error - if so ask Rapid for more details
      End Select

    Loop

    Return rtnValue
  End Function

  ''' <summary>
  ''' Trades the user's stored refresh token for a new token pair in a single request, with no
  ''' retry. A 'Bad Token' failure still puts the tokenResponse into ReturnData so
  ''' GetClaimsPortalToken can read the message and fall back to GetToken. An Error reply or any
  ''' other failure leaves ReturnData empty, which that caller handles the same way.
  ''' </summary>
  Public Function RefreshToken(pUser As SOLMELIN.User) As RapidClassResponse
    Dim rtnValue As New RapidClassResponse
    a2a.Url = cManagerSettings.gRapidURL_a2a
    a2a.Timeout = 120000
    Dim myParams = New PIPWSWebReference.refreshToken()
    myParams.userID = cManagerSettings.gRapidUserID
    ' Unlike GetToken there is no bulk-transfer option: the refresh is always on behalf of the
    ' user's AlternateID.
    myParams.userAsID = pUser.AlternateID
    myParams.clientID = cManagerSettings.gClaimsPortalClientID
    myParams.refreshToken1 = pUser.RefreshToken

    Dim myResult = a2a.refreshToken(myParams)

    ' A reply without a response code is treated as fatal and thrown rather than returned.
    If myResult.tokenResponse.codeSpecified Then
      ' We should deal with all possible responses
      ' Handling responseCodes
      rtnValue.ResponseCode = myResult.tokenResponse.code

      Select Case myResult.tokenResponse.code

        Case PIPWSWebReference.responseCode.Ok

          rtnValue.ReturnData = myResult.tokenResponse

        Case PIPWSWebReference.responseCode.Error
          rtnValue.Message = myResult.tokenResponse.message
          rtnValue.ResponseString = ErrorInfo(Nothing, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.tokenResponse.message, myResult.tokenResponse.trace, pUser)

        Case PIPWSWebReference.responseCode.Failure
          ' We should check that either:
          ' The login credentials were incorrect
          ' The user is not active
          ' Password has expired
          ' Bespoke Rule is broken
          rtnValue.Message = myResult.tokenResponse.message
          ' This is an exact, case-sensitive match, unlike the lower-cased comparisons in
          ' GetToken.
          If myResult.tokenResponse.message = "Bad Token" Then
            rtnValue.ReturnData = myResult.tokenResponse
          Else
            rtnValue.ResponseString = ErrorInfo(Nothing, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.tokenResponse.message, myResult.tokenResponse.trace, pUser)
          End If

        Case Else

          ' We should never see this  error - if so ask Rapid for more details
      End Select
    Else
      Throw New Exception("Some Serious Error Occurred")
    End If

    Return rtnValue
  End Function

  ''' <summary>
  ''' Replaces the service account's portal password with a generated one. On success it installs
  ''' the new password in cManagerSettings.gRapidPassword and passes it to
  ''' UpdateClaimsPortalPassword. It acts on the shared account, not on pUser, which is used only
  ''' for logging and error details.
  ''' </summary>
  Public Function ChangePassword(pUser As SOLMELIN.User) As RapidClassResponse
    Dim rtnValue As New RapidClassResponse
    a2a.Url = cManagerSettings.gRapidURL_a2a
    a2a.Timeout = 120000
    Dim myParams = New PIPWSWebReference.changePassword()
    myParams.userID = cManagerSettings.gRapidUserID
    ' Set once before the loop, so each retry submits a freshly generated password against the
    ' same current one.
    myParams.oldPassword = cManagerSettings.gRapidPassword
    '' You will need to generate a random password
    Dim thisNewPWD As String = cManagerSettings.gRapidPassword

    Dim ErrorFound As Boolean = True
    Dim TryCount As Integer = 0
    ' Allows at most three attempts, with TryCount 1 to 3; only a Failure with an empty message
    ' asks for another.
    Do While ErrorFound And TryCount <= 2
      TryCount += 1

      ErrorFound = False

      ' Each attempt generates a new 15-character password from lowercase letters, uppercase
      ' letters, digits and the listed special characters.
      thisNewPWD = New PasswordGenerator.Password().IncludeLowercase().IncludeUppercase().IncludeNumeric().IncludeSpecial("!£$€%&/=?^'*+@#,;:.-_()").LengthRequired(15).Next()
      myParams.newPassword = thisNewPWD

      Dim myResult = a2a.changePassword(myParams)


      If myResult.stringResponse.codeSpecified Then
        ' We should deal with all possible responses
        ' Handling responseCodes
        rtnValue.ResponseCode = myResult.stringResponse.code

        Select Case myResult.stringResponse.code

          Case PIPWSWebReference.responseCode.Ok
            ' A success is also reported through the error handler, so each password change leaves
            ' a notification that includes the attempt count.
            NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("ChangePassword  " & cManagerSettings.gRapidUserID), "TryCount: " & TryCount.ToString, False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing,
                                                         cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
            rtnValue.ReturnData = myResult.stringResponse
            ' Order matters: the new password is installed only after the portal accepts it, and
            ' GetToken reads gRapidPassword right after this method returns.
            cManagerSettings.gRapidPassword = thisNewPWD
            UpdateClaimsPortalPassword(thisNewPWD)
            '' New password返回 变量重新赋值新密码
          Case PIPWSWebReference.responseCode.Error
            NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("ChangePassword Error " & cManagerSettings.gRapidUserID), "TryCount: " & TryCount.ToString & " Message :" & myResult.stringResponse.message, False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing,
                                                         cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
            rtnValue.Message = myResult.stringResponse.message
            rtnValue.ResponseString = ErrorInfo(Nothing, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.stringResponse.message, myResult.stringResponse.trace, pUser)
          Case PIPWSWebReference.responseCode.Failure
            NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("ChangePassword Failure " & cManagerSettings.gRapidUserID), "TryCount: " & TryCount.ToString & " Message :" & myResult.stringResponse.message, False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing,
                                                         cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
            ' An empty Failure message is the one case retried with another new password; a
            ' non-empty message is returned to the caller.
            If myResult.stringResponse.message = "" Then
              ErrorFound = True
            Else
              rtnValue.Message = myResult.stringResponse.message
              rtnValue.ResponseString = ErrorInfo(Nothing, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.stringResponse.message, myResult.stringResponse.trace, pUser)
            End If
          Case Else

            ' We should never see this  error - if so ask Rapid for more details
        End Select
      Else
        ' A reply without a code aborts the whole method, including any remaining attempts.
        Throw New Exception("Some Serious Error Occurred")
      End If
    Loop

    Return rtnValue
  End Function


  ''' <summary>
  ''' Returns an access token for the user and reuses the cached one while it is valid. A missing or
  ''' expired access token forces a full GetToken. Otherwise a refresh happens when the caller asks
  ''' for one or the refresh token is missing or expired. Any newly obtained token is stored through
  ''' UpdateToken before it is returned.
  ''' </summary>
  Public Function GetClaimsPortalToken(pUser As SOLMELIN.User, RefreshAccessToken As Boolean) As String
    ' The portal identity is required because both GetToken and RefreshToken send it as userAsID.
    If String.IsNullOrWhiteSpace(pUser.AlternateID) Then Throw New Exception("User " & pUser.ID & " does not have a Portal ID. Use Tools -> Users to set one")

    Dim rtnToken As String = pUser.AccessToken
    Dim thisTokenResponse As PIPWSWebReference.tokenResponse
    Dim GetNewToken As Boolean = False
    Dim RefreshExistingToken As Boolean = False

    ' The Nothing checks come before the time comparison and OrElse stops there, so an unset
    ' expiry always means a new token.
    If String.IsNullOrWhiteSpace(pUser.AccessToken) OrElse pUser.AccessTokenValidUntil Is Nothing OrElse Now > pUser.AccessTokenValidUntil Then
      GetNewToken = True
    Else
      ' Reached only while the access token is still valid.
      If RefreshAccessToken OrElse String.IsNullOrWhiteSpace(pUser.RefreshToken) OrElse pUser.RefreshTokenValidUntil Is Nothing OrElse Now > pUser.RefreshTokenValidUntil Then
        RefreshExistingToken = True
      End If
    End If

    If GetNewToken Then
      Dim thisGetTokenResult = GetToken(pUser, False)
      ' GetToken sets ReturnData only on Ok, so an empty ReturnData means no token was issued, and
      ' its Message, if any, goes into the exception.
      If thisGetTokenResult.ReturnData Is Nothing Then Throw New Exception("Unable to get a Portal token for user " & pUser.ID & ": " & thisGetTokenResult.Message)
      thisTokenResponse = CType(thisGetTokenResult.ReturnData, PIPWSWebReference.tokenResponse)
      rtnToken = thisTokenResponse.accessToken
      UpdateToken(pUser, thisTokenResponse)
    Else
      If RefreshExistingToken Then
        thisTokenResponse = CType(RefreshToken(pUser).ReturnData, PIPWSWebReference.tokenResponse)
        ' A "Bad Token" reply, or a refresh that returns no token, is replaced by a full token
        ' request. Either way the result is stored through UpdateToken.
        If thisTokenResponse Is Nothing OrElse thisTokenResponse.message = "Bad Token" Then
          Dim thisGetTokenResult = GetToken(pUser, False)
          If thisGetTokenResult.ReturnData Is Nothing Then Throw New Exception("Unable to get a Portal token for user " & pUser.ID & ": " & thisGetTokenResult.Message)
          thisTokenResponse = CType(thisGetTokenResult.ReturnData, PIPWSWebReference.tokenResponse)
        End If
        rtnToken = thisTokenResponse.accessToken
        UpdateToken(pUser, thisTokenResponse)
      End If
    End If


    ' With neither flag set, this is the user's unchanged cached AccessToken.
    Return rtnToken
  End Function

  ''' <summary>
  ''' Copies a token pair onto the user and turns the relative lifetimes the portal returns, in
  ''' seconds, into absolute expiry times. It then saves them through UpdateAccessToken. For
  ''' example, an accessTokenExpiresIn of '1800' becomes 1770 seconds, so AccessTokenValidUntil is
  ''' now plus 29.5 minutes.
  ''' </summary>
  Private Sub UpdateToken(pUser As SOLMELIN.User, pthisTokenResponse As PIPWSWebReference.tokenResponse)
    pUser.AccessToken = pthisTokenResponse.accessToken
    pUser.RefreshToken = pthisTokenResponse.refreshToken
    Dim tempAccessTokenExpiresIn As Double
    Dim tempRefreshTokenExpiresIn As Double
    ' A value that does not parse leaves 0, which after the 30-second margin gives an expiry 30
    ' seconds in the past, so the next GetClaimsPortalToken call treats that token as expired.
    Double.TryParse(pthisTokenResponse.accessTokenExpiresIn, tempAccessTokenExpiresIn)
    Double.TryParse(pthisTokenResponse.refreshTokenExpiresIn, tempRefreshTokenExpiresIn)
    tempAccessTokenExpiresIn -= 30 ' 30 second safety net
    tempRefreshTokenExpiresIn -= 30 ' 30 second safety net
    pUser.AccessTokenValidUntil = Now.AddSeconds(tempAccessTokenExpiresIn)
    pUser.RefreshTokenValidUntil = Now.AddSeconds(tempRefreshTokenExpiresIn)
    pUser.UpdateAccessToken(cManagerSettings.gConn)
  End Sub

#End Region

#Region "ELPL"

  ''' <summary>
  ''' Locks the case's claim on the ELPL service. AlternativeID carries both identifiers: its first
  ''' 16 characters are the applicationId and everything from index 18 is the activityEngineGuid,
  ''' with the two characters between skipped, so it must be at least 18 characters long. Ok leaves
  ''' Message and ReturnData empty, so callers judge success by ResponseCode.
  ''' </summary>
  Public Function LockClaim_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case) As RapidClassResponse
    Dim rtnValue As New RapidClassResponse
    a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
    a2a_ELPL.Timeout = 120000
    Dim myParams = New ELPLWSWebReference.lockClaim()
    myParams.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

    myParams.claimData = New ELPLWSWebReference.claimData
    myParams.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
    myParams.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

    Dim TokenExpired As Boolean = True
    ' Each 'Bad Token' failure fetches another token and resends the unchanged request. There is
    ' no cap on these resends; the loop continues as long as every reply is a 'Bad Token' failure.
    Do While TokenExpired
      TokenExpired = False
      Dim myResult = a2a_ELPL.lockClaim(myParams)


      If myResult.response.codeSpecified Then
        ' We should deal with all possible responses
        ' Handling responseCodes
        rtnValue.ResponseCode = CType(myResult.response.code, PIPWSWebReference.responseCode)

        Select Case myResult.response.code

          Case ELPLWSWebReference.responseCode.Ok

          Case ELPLWSWebReference.responseCode.Error
            rtnValue.Message = myResult.response.message
            rtnValue.ResponseString = ErrorInfo(pCase, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.response.message, myResult.response.trace, pUser)

          Case ELPLWSWebReference.responseCode.Failure
            If myResult.response.message = "Bad Token" Then
              ' Fetches a new token with the flag set to True; the next pass sends the same
              ' request with it.
              myParams.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
              TokenExpired = True
            Else
              rtnValue.Message = myResult.response.message
              rtnValue.ResponseString = ErrorInfo(pCase, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.response.message, myResult.response.trace, pUser)
            End If

          Case Else

            ' We should never see this  error - if so ask Rapid for more details
        End Select
      Else
        Throw New Exception("Some Serious Error Occurred")
      End If
    Loop

    Return rtnValue

  End Function

  ''' <summary>
  ''' Releases the claim lock using only the applicationId, the first 16 characters of
  ''' AlternativeID. The 'Bad Token' resend loop and the ResponseCode conversion work as in
  ''' LockClaim_ELPL.
  ''' </summary>
  Public Function UnLockClaim_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case) As RapidClassResponse
    Dim rtnValue As New RapidClassResponse
    a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
    a2a_ELPL.Timeout = 120000
    Dim myParams = New ELPLWSWebReference.unlockClaim()
    myParams.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
    myParams.applicationId = pCase.AlternativeID.Substring(0, 16)

    Dim TokenExpired As Boolean = True
    Do While TokenExpired
      TokenExpired = False

      Dim myResult = a2a_ELPL.unlockClaim(myParams)

      If myResult.response.codeSpecified Then
        ' We should deal with all possible responses
        ' Handling responseCodes
        rtnValue.ResponseCode = CType(myResult.response.code, PIPWSWebReference.responseCode)

        Select Case myResult.response.code

          Case ELPLWSWebReference.responseCode.Ok

          Case ELPLWSWebReference.responseCode.Error
            rtnValue.Message = myResult.response.message
            rtnValue.ResponseString = ErrorInfo(pCase, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.response.message, myResult.response.trace, pUser)

          Case ELPLWSWebReference.responseCode.Failure
            If myResult.response.message = "Bad Token" Then
              myParams.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
              TokenExpired = True
            Else
              rtnValue.Message = myResult.response.message
              rtnValue.ResponseString = ErrorInfo(pCase, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.response.message, myResult.response.trace, pUser)
            End If
          Case Else

            ' We should never see this  error - if so ask Rapid for more details
        End Select
      Else
        Throw New Exception("Some Serious Error Occurred")
      End If
    Loop

    Return rtnValue

  End Function

  ''' <summary>
  ''' Follows UnLockClaim_ELPL against the force-unlock operation, except that Error replies and
  ''' non-token Failures set only Message and build no ResponseString through ErrorInfo.
  ''' </summary>
  Public Function ForceUnLockClaim_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case) As RapidClassResponse
    Dim rtnValue As New RapidClassResponse
    a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
    a2a_ELPL.Timeout = 120000
    Dim myParams = New ELPLWSWebReference.forceUnlockClaim()
    myParams.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
    myParams.applicationId = pCase.AlternativeID.Substring(0, 16)

    Dim TokenExpired As Boolean = True
    Do While TokenExpired
      TokenExpired = False
      Dim myResult = a2a_ELPL.forceUnlockClaim(myParams)


      If myResult.response.codeSpecified Then
        ' We should deal with all possible responses
        ' Handling responseCodes
        rtnValue.ResponseCode = CType(myResult.response.code, PIPWSWebReference.responseCode)

        Select Case myResult.response.code

          Case ELPLWSWebReference.responseCode.Ok

          Case ELPLWSWebReference.responseCode.Error
            rtnValue.Message = myResult.response.message

          Case ELPLWSWebReference.responseCode.Failure
            If myResult.response.message = "Bad Token" Then
              myParams.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
              TokenExpired = True
            Else
              rtnValue.Message = myResult.response.message
            End If

          Case Else

            ' We should never see this  error - if so ask Rapid for more details
        End Select
      Else
        Throw New Exception("Some Serious Error Occurred")
      End If
    Loop

    Return rtnValue
  End Function

  ''' <summary>
  ''' Submits a new claim built from the case's parties, vehicles, accident, police, bus and funding
  ''' records. The claim XML is produced once by RapidXMLClass before the loop, so a 'Bad Token'
  ''' resend carries the same XML with a new token. On Ok the new applicationId, phase id and
  ''' upper-cased activityEngineGuid go to the ByRef outputs, which any other outcome leaves
  ''' untouched.
  ''' </summary>
  Public Function AddClaim_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pClient As SOLMELIN.Client, pDefendant As SOLMELIN.ThirdParty, pDefInsurance As SOLMELIN.Insurance, pDVehicle As SOLMELIN.CaseVehicle,
                               pOtherPartiesDetails As List(Of SOLMELIN.ThirdParty),
                               pOtherPartiesInsurance As List(Of SOLMELIN.Insurance),
                               pOtherPartiesVehicle As List(Of SOLMELIN.CaseVehicle),
                               pClientInsurance As SOLMELIN.Insurance, pCVehicle As SOLMELIN.CaseVehicle, pAltVeh As SOLMELIN.AltVeh, pAccident As SOLMELIN.Accident, pPoliceDetails As SOLMELIN.PoliceDetails, pCaseBus As SOLMELIN.CaseBus, pCaseFunding As SOLMELIN.CaseFunding, pFundingInsCo As SOLMELIN.Insurance, pFundingMemberOrg As SOLMELIN.Insurance,
                               ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClassResponse
    Dim rtnValue As New RapidClassResponse
    a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
    a2a_ELPL.Timeout = 120000
    Dim myParams = New ELPLWSWebReference.addClaim()
    myParams.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

    ' Convert to XMLString
    Dim myRapidXMLClass As New RapidXMLClass
    myRapidXMLClass.pCase = pCase
    myRapidXMLClass.pClient = pClient
    myRapidXMLClass.pDefendant = pDefendant
    myRapidXMLClass.pDefInsurance = pDefInsurance
    myRapidXMLClass.pDVehicle = pDVehicle
    myRapidXMLClass.pOtherPartiesDetails = pOtherPartiesDetails
    myRapidXMLClass.pOtherPartiesInsurance = pOtherPartiesInsurance
    myRapidXMLClass.pOtherPartiesVehicle = pOtherPartiesVehicle
    myRapidXMLClass.pClientInsurance = pClientInsurance
    myRapidXMLClass.pCVehicle = pCVehicle
    myRapidXMLClass.pAltVeh = pAltVeh
    myRapidXMLClass.pAccident = pAccident
    myRapidXMLClass.pPoliceDetails = pPoliceDetails
    myRapidXMLClass.pCaseBus = pCaseBus
    myRapidXMLClass.pCaseFunding = pCaseFunding
    myRapidXMLClass.pFundingInsCo = pFundingInsCo
    myRapidXMLClass.pFundingMemberOrg = pFundingMemberOrg
    myParams.claimXML = myRapidXMLClass.CreateClaimXML()

    Dim TokenExpired As Boolean = True
    Do While TokenExpired
      TokenExpired = False
      Dim myResult = a2a_ELPL.addClaim(myParams)


      If myResult.claimInfoResponse.codeSpecified Then
        ' We should deal with all possible responses
        ' Handling responseCodes
        rtnValue.ResponseCode = CType(myResult.claimInfoResponse.code, PIPWSWebReference.responseCode)

        Select Case myResult.claimInfoResponse.code

          Case ELPLWSWebReference.responseCode.Ok
            ' Message is built as four labelled lines holding the identifiers the portal returned.
            rtnValue.Message &= "ClaimID: " & myResult.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
            rtnValue.Message &= "ActivityEngineGuid: " & myResult.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
            rtnValue.Message &= "PhaseID: " & myResult.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
            rtnValue.Message &= "PhaseName: " & myResult.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
            pnewApplicationId = myResult.claimInfoResponse.claimInfo.applicationId
            pnewClaimStatusID = myResult.claimInfoResponse.claimInfo.phaseCacheId
            pnewActivityEngineGuid = myResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
            ' The ELPL claimInfo is copied property by property into a PIP claimInfo, so
            ' ReturnData has the same type whichever service created the claim.
            Dim thisclaimInfo As New PIPWSWebReference.claimInfo
            Dim sourceProperties As PropertyInfo() = Nothing
            Dim targetProperties As PropertyInfo() = Nothing
            sourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties()
            targetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties()
            NorteVo.PropertyHandler.SetProperties(sourceProperties, targetProperties, myResult.claimInfoResponse.claimInfo, thisclaimInfo)
            rtnValue.ReturnData = thisclaimInfo


            ' Any exception from the form download is swallowed, so a download problem never turns
            ' an accepted claim into a failed result.
            Try
              ' Sub-type 'A' cases fetch their forms through the PIP DownloadClaimsForms, and all
              ' other cases through DownloadClaimsForms_ELPL.
              If pCase.CaseSubType = "A" Then
                DownloadClaimsForms(pUser, pCase, pnewApplicationId)
              Else
                DownloadClaimsForms_ELPL(pUser, pCase, pnewApplicationId)
              End If

            Catch ex As Exception

            End Try


            ' Get the New Case ID
          Case ELPLWSWebReference.responseCode.Error
            rtnValue.Message = myResult.claimInfoResponse.message
            rtnValue.ResponseString = ErrorInfo(pCase, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.claimInfoResponse.message, myResult.claimInfoResponse.trace, pUser)

          Case ELPLWSWebReference.responseCode.Failure
            If myResult.claimInfoResponse.message = "Bad Token" Then
              myParams.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
              TokenExpired = True
            Else
              rtnValue.Message = myResult.claimInfoResponse.message
              rtnValue.ResponseString = ErrorInfo(pCase, myParams, New StackTrace().GetFrame(0).GetMethod.Name, myResult.claimInfoResponse.message, myResult.claimInfoResponse.trace, pUser)
            End If
          Case Else

            ' We should never see this  error - if so ask Rapid for more details
        End Select
      Else
        Throw New Exception("Some Serious Error Occurred")
      End If
    Loop

    Return rtnValue
  End Function

#End Region

End Class
