' Wraps two Claims Portal operations. One fetches the portal's system process version through the
' Processes API, using the caller's token and the user's AlternateID. The other runs notification
' processing for a case. It picks the RTA or ELPL API name and version setting from the case
' subtype, then calls ProcessNotifications twice in a fixed order.
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Imports MimeKit
Imports MimeKit.Utils
Imports cnUtility.Mail.UserMessageTemplate

Imports System.Security
Imports MailKit
Imports MailKit.Net.Smtp
Imports RestSharp
Imports Newtonsoft.Json

Imports NorteVo.cnFunctions
Imports NorteVo.cnFunctions.SharedFunctions
Imports NorteVo.cnDesktopFunctions
Imports SOLMELIN.ClaimsPortal
Imports SOLMELIN.DocumentManage
Imports SOLMELIN.Peer
Imports SOLMELIN.ESSP
Partial Public Class ClaimsPortal

    Public Function GetSystemProcessVersion(pClaimPortalBase_URL As String, pUser As SOLMELIN.User, pAPIType As String, pAPIVersion As String, pToken As String) As SOLMELIN.ClaimsPortal.Model.SystemProcessVersionResponse
        Dim pSystemProcessVersionApi As SOLMELIN.ClaimsPortal.API.Processes = New SOLMELIN.ClaimsPortal.API.Processes
        Dim pSystemProcessVersionResponse As SOLMELIN.ClaimsPortal.Model.SystemProcessVersionResponse
        ' The user's AlternateID goes with the request, so pUser must not be Nothing or this line
        ' throws.
        pSystemProcessVersionResponse = pSystemProcessVersionApi.getProcessVersion(pClaimPortalBase_URL, pAPIType, pAPIVersion, pToken, pUser.AlternateID)
        Return pSystemProcessVersionResponse
    End Function
    ''' <summary>
    ''' Only subtype "A" selects RTA. Any other value, including Nothing or lower-case "a", goes to
    ''' ELPL. The function returns the second call's result, so the first call's result is
    ''' discarded.
    ''' </summary>
    Public Function ProcessAllNotifications(pCaseSubType As String, ByRef ptxtStatus As String, pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pApplicationID As String, ByRef pphaseCacheId As String, pphaseCacheName As String, ByRef pactivityEngineGuid As String, pSingleCase As Boolean, pIgnoreClaimsNotOncManager As Boolean) As SOLMELIN.Case
        If pCaseSubType = "A" Then
            ' The flag is True on the first call and False on the second. Both calls receive the
            ' same ByRef status, phase cache ID and engine GUID variables.
            ProcessAllNotifications = ProcessNotifications("rta", cManagerSettings.gClaimsPortal_APIVersion_RTA, ptxtStatus, pUser, pCase, pApplicationID, pphaseCacheId, pphaseCacheName, pactivityEngineGuid, pSingleCase, True, pIgnoreClaimsNotOncManager)
            ProcessAllNotifications = ProcessNotifications("rta", cManagerSettings.gClaimsPortal_APIVersion_RTA, ptxtStatus, pUser, pCase, pApplicationID, pphaseCacheId, pphaseCacheName, pactivityEngineGuid, pSingleCase, False, pIgnoreClaimsNotOncManager)
        Else
            ' Same two-pass order as the RTA branch, using the ELPL version setting.
            ProcessAllNotifications = ProcessNotifications("elpl", cManagerSettings.gClaimsPortal_APIVersion_ELPL, ptxtStatus, pUser, pCase, pApplicationID, pphaseCacheId, pphaseCacheName, pactivityEngineGuid, pSingleCase, True, pIgnoreClaimsNotOncManager)
            ProcessAllNotifications = ProcessNotifications("elpl", cManagerSettings.gClaimsPortal_APIVersion_ELPL, ptxtStatus, pUser, pCase, pApplicationID, pphaseCacheId, pphaseCacheName, pactivityEngineGuid, pSingleCase, False, pIgnoreClaimsNotOncManager)
        End If
    End Function


End Class
