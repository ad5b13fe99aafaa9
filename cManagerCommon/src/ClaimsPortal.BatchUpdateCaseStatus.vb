' Keeps a local case in step with the phase that the claims portal reports for one application.
' When the case's status, its combined application-and-guid AlternativeID or its process version
' differs from the incoming values, it records a zero-value billing entry for a status change. It
' then writes the new identifiers and dispatches on the phase to add case notes, set portal
' milestone dates, recompute the time limit, sync defendant and insurer data, or process
' settlement and court packs. Many phases then call a portal acknowledgement whose reply gives the
' next phase and activity guid, and these are written back both to the case and to the caller's
' ByRef arguments. The case is saved only when the caller asks for it. Document download runs on
' every call, using the document name that the chosen branch picked.
Imports System.Data.Common
Imports SOLMELIN
Imports System.Web.Services
Imports System.Web.Services.Description
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports System.Net.Http
Imports SOLMELIN.ClaimsPortal.Model
Imports SOLMELIN.ClaimsPortal.API
Imports ADOFactory
Imports System.Web.Hosting
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports ClaimsPortalPrototypeCourtClaimDetails = SOLMELIN.ClaimsPortal.API.ClaimsPortalPrototypeCourtClaimDetails

Partial Public Class ClaimsPortal

    ''' <summary>
    ''' Returns the same pCase object it was given, after changing it in place. ptxtStatus collects
    ''' log text across calls. pphaseCacheId and pactivityEngineGuid are ByRef, so after any
    ''' acknowledgement the caller gets the portal's next phase and guid rather than the values it
    ''' passed in. pUpdateCase decides whether the case is written to the database here or left to
    ''' the caller.
    ''' </summary>
    Public Function ClaimsPortalBatchUpdateCaseStatus(pAPIType As String, pAPIVersion As String, pUpdateCase As Boolean,
                                                      ByRef ptxtStatus As String,
                                                      pUser As User,
                                                      pCase As [Case],
                                                      pClaim As SOLMELIN.ClaimsPortal.Model.Claim,
                                                      pApplicationID As String,
                                                      ByRef pphaseCacheId As String,
                                                      pphaseCacheName As String,
                                                      ByRef pactivityEngineGuid As String,
                                                      pProcessVersion As Decimal) As [Case]

        ' Debug text is appended rather than assigned, so the caller's earlier status log is kept
        ' and this entry is added at its end.
        If gDebug Then
            ptxtStatus = ptxtStatus & "Updating Case Status Case ID:" & pCase.ID.ToString & " Application ID: " & pApplicationID & " PhaseCacheName:" & pphaseCacheName & Environment.NewLine
        End If

        ' cpAPIClaims is used only for getClaim reads below, and cpAPIClaims2 is used only for the
        ' acknowledgement and exit calls that move the portal to its next phase.
        Dim cpAPIClaims As New SOLMELIN.ClaimsPortal.API.Claims
        Dim cpAPIClaims2 As New SOLMELIN.ClaimsPortal.API.Claims
        Dim cpAPINotifications As New SOLMELIN.ClaimsPortal.API.Notifications
        ' Stays Nothing unless a branch names a PDF. It is passed to CheckAndDownloadDocuments at
        ' the end even when no branch ran.
        Dim vDocName As String = Nothing

        ' Work is done only for a saved case (ID not zero) whose status, AlternativeID or process
        ' version differs from the incoming values. The guid is uppercased before the comparison,
        ' so a lowercase guid from the caller still matches a stored uppercase one. For example,
        ' stored status ClaimSubmitted and incoming LiabilityDecision enters the block. If all
        ' three values match, nothing is changed and the method goes straight to the document
        ' check.
        If Not (pCase.ID = 0 Or pCase.ID = 0) AndAlso (pCase.Status <> pphaseCacheId Or pCase.AlternativeID <> pApplicationID & "::" & pactivityEngineGuid.ToUpper Or pCase.ProcessVersion <> pProcessVersion) Then

            ' The billing entry is written only for a real status change, not when only the guid
            ' or the process version differ. It has to be built before pCase.Status is overwritten
            ' further down, because CaseStatusAtTime takes the old status from it.
            If pCase.Status <> pphaseCacheId Then
                ' The time entry has zero units, quantity and cost, and the same start and end
                ' time. It therefore records the status change as a timestamped narrative without
                ' adding any time or value.
                Dim vTime As New Billing
                vTime.ID = 0
                vTime.StartTime = Date.Now
                vTime.EndTime = vTime.StartTime
                vTime.CaseID = pCase.ID
                vTime.FeeEarnerID = pUser.ID
                vTime.Narrative = "Case Status Updated to : " & pphaseCacheName
                vTime.FileName = ""
                vTime.NoOfUnits = 0
                vTime.Quantity = 0
                vTime.UnitCost = 0
                vTime.TypeofEntry = "U"
                vTime.BranchID = pCase.BranchID
                vTime.CaseStatusAtTime = pCase.Status
                vTime.FixedFeeEntry = pCase.FixedFeeCase
                vTime.NonChargeable = False
                vTime.UnitType = "U"
                ' Global settings (connection, minutes per unit, VAT rates and the
                ' linked-transaction flag) are passed through, so the entry is stored with the
                ' same rules as entries made elsewhere in the application.
                vTime.AddUpdate(gConn, pUser.ID, pCase.ClientID, Nothing, Nothing, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
            End If

            Dim blnSkipNextTask As Boolean = False
            ' This is true only when the version alone differs. For example, stored version 3 with
            ' incoming version 4, while the status and AlternativeID both match. In that case the
            ' new version is saved further down, but no phase branch runs, so no notes,
            ' acknowledgements or dates are produced.
            If pCase.ProcessVersion <> pProcessVersion And pCase.Status = pphaseCacheId And pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper Then
                'Do not update AlternativeID, ActivityEngineGuid, Status and ProcessVersion to dummy values if version changes and all other details are the same
                blnSkipNextTask = True
            End If

            'Update the case given the latest status
            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper
            ' The status is assigned before the Select. Branches that build notes from
            ' pCase.Status therefore show the incoming phase unless an acknowledgement has
            ' replaced it.
            pCase.Status = pphaseCacheId
            pCase.ProcessVersion = pProcessVersion

            If Not blnSkipNextTask Then

                ' The Select is evaluated once on the incoming phase. Acknowledgements inside a
                ' branch overwrite pphaseCacheId, but that never moves control into a second
                ' branch during the same call.
                Select Case pphaseCacheId
                    ' Phases with empty branches only take the status, AlternativeID and version
                    ' written above. Listing them keeps them out of Case Else, which would log
                    ' them as an unknown status.
                    Case "ClaimDataInputEdit"

                    Case "ClaimAcknowledgement"
                        Dim tmpStatus As String = " Status updated to " & pCase.Status
                        ' Every system note uses the same stamp: day, abbreviated month and
                        ' two-digit year, then hours and minutes, then "(System)". Notes from this
                        ' method therefore read in time order when appended to the case notes.
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        ' Nothing is passed as the claim response here, so GetRapidTimeOut gets no
                        ' response from this method. Branches that already fetched the claim pass
                        ' their own response instead.
                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)

                    Case "ClaimSubmitted"


                    Case "ClaimRejectedToCR"
                        ' The claim is fetched only to name the insurer in the note. If any part
                        ' of the path to InsurerName is missing, the exception is swallowed and
                        ' the fixed fallback text is kept.
                        Dim vReponse = cpAPIClaims.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
                        Dim vInsurerName As String = "Compensator"
                        Try
                            vInsurerName = vReponse.Data.ApplicationData.ApplicationIds.InsurerName
                        Catch ex As Exception
                        End Try
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Claim rejected to CR by " & vInsurerName & Environment.NewLine)
                        Dim vTask As New Task
                        ' Special tasks of type "X" for this case are removed using the global
                        ' gUser's ID, not pUser's. The same call appears in most branches below
                        ' that take a case out of portal handling.
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        ' Portal milestone fields like this one are set to the current time
                        ' whenever their phase is processed. A later run that enters the same
                        ' branch again would overwrite them.
                        pCase.Portal_ClaimRejected = Now
                        'User clicks validate to start law firm response on the Task List

                    Case "LiabilityDecision"

                        ' Only the time limit changes for this phase. The stored response is not
                        ' passed, so any claim data it needs is not supplied from here.
                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)

                    Case "Article75Decision"

                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)

                    ' Both the ordinary and the child-claim admission share this branch. The two
                    ' differ only in which acknowledgement is made and which milestone date is
                    ' set.
                    Case "LiabilityAdmitted", "LiabilityAdmittedChildClaim"
                        Dim tmpStatus As String = " Liability Admitted "
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)

                        ' The claim is fetched once, and the same response is reused for the DOB
                        ' sync, the insurer sync and the time-limit calculation below.
                        Dim vReponse = cpAPIClaims.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
                        'For single defendant case if the latitude Dates of birth has changed from that on case then update thirdparty
                        If pCase.Defendants.Count = 1 Then
                            ' vDateOfBirth starts at the default Date value. If any link in the
                            ' response path is missing, the exception is swallowed and the value
                            ' stays at that default.
                            Dim vDateOfBirth As Date
                            Try
                                vDateOfBirth = vReponse.Data.InsurerResponse.DefendantDetails.PersonalDetails.DefendantsDob
                            Catch ex As Exception
                                'Do nothing
                            End Try
                            ' Comparing with Nothing tests against the default Date. A date that
                            ' was never read therefore does not overwrite the defendant's stored
                            ' date of birth.
                            If vDateOfBirth <> Nothing Then
                                ' The defendant record is loaded in full first, so that Update
                                ' writes back all its other fields unchanged and only the date of
                                ' birth is replaced.
                                Dim vTP As New ThirdParty
                                vTP.ID = pCase.Defendants(0).DefendantID
                                vTP.GetDetails(gConn, pCase.ID)
                                vTP.DateofBirth = vDateOfBirth
                                vTP.Update(gConn, pUser.ID, pCase.ID)
                            End If

                            'Check claim reference has not changed
                            Dim vInsClaimRef As String = ""
                            ' The insurer's reference stays blank if the portal gives none. A
                            ' blank reference is never used to replace the stored one, because of
                            ' the check below.
                            Try
                                vInsClaimRef = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ReferenceNumber
                            Catch ex As Exception
                            End Try

                            Dim vDInsurer As New Insurance
                            vDInsurer.PersonID = pCase.Defendants(0).DefendantID
                            ' If ReadDefIns returns zero, the case has no defendant insurer
                            ' record. The reference check, the claim-handler sync, the insurer
                            ' save and the liability acknowledgement are then all skipped.
                            If vDInsurer.ReadDefIns(gConn, pCase.ID) > 0 Then
                                ' The reference is replaced only when the portal value is
                                ' non-blank and different. For example, stored ABC1 and portal
                                ' ABC2 give a note "Updated from ABC1 to ABC2", and ABC2 is kept
                                ' for the insurer save below.
                                If Not String.IsNullOrWhiteSpace(vInsClaimRef) AndAlso vDInsurer.ClaimRefNo <> vInsClaimRef Then
                                    pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Defendant Insurer Claim Reference Updated from " & vDInsurer.ClaimRefNo & " to " & vInsClaimRef & Environment.NewLine)
                                    vDInsurer.ClaimRefNo = vInsClaimRef
                                End If

                                'Check insurer claim handler has not changed
                                Dim vDInsContactName As String = ""
                                ' Each of these values starts blank. When the portal omits a
                                ' field, the blank is what gets copied to the contact.
                                Dim vDInsContactSurname As String = ""
                                Dim vDInsContactTelephoneNumber As String = ""
                                Dim vDInsContactEmailAddress As String = ""
                                Dim vDInsContactHouseName As String = ""
                                Dim vDInsContactHouseNumber As String = ""
                                Dim vDInsContact1stLineAddress1 As String = ""
                                Dim vDInsContact1stLineAddress2 As String = ""
                                Dim vDInsContact2ndLineAddress As String = ""
                                Dim vDInsContact3rdLineAddress As String = ""
                                Dim vDInsContactCounty As String = ""
                                Dim vDInsContactCountry As String = ""
                                Dim vDInsContactPostCode As String = ""

                                ' These three reads share one Try. If DefendantsInsurer is
                                ' missing, they stay blank and the claim handler is left as it is.
                                Dim vHasClaimHandler As Boolean = False
                                Try
                                    vDInsContactName = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ContactName
                                    vDInsContactSurname = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ContactSurname
                                    vDInsContactTelephoneNumber = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.TelephoneNumber
                                    vHasClaimHandler = True
                                Catch ex As Exception
                                End Try
                                ' Each optional field has its own Try. A missing email or missing
                                ' Address object then blanks only the fields it affects, and
                                ' values already read are kept.
                                Try
                                    vDInsContactEmailAddress = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.EmailAddress
                                Catch
                                    'No email address in the object
                                End Try

                                ' When the Address object itself is missing, every read from here
                                ' to the postcode fails in turn, and all address values stay
                                ' blank.
                                Try
                                    vDInsContactHouseNumber = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.HouseNumber
                                Catch ex As Exception
                                End Try

                                Try
                                    vDInsContactHouseName = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.HouseName
                                Catch ex As Exception
                                End Try

                                Try
                                    vDInsContact1stLineAddress1 = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Street1
                                Catch ex As Exception
                                End Try
                                Try
                                    vDInsContact1stLineAddress2 = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Street2
                                Catch ex As Exception
                                End Try
                                Try
                                    vDInsContact2ndLineAddress = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.District
                                Catch ex As Exception
                                End Try
                                Try
                                    vDInsContact3rdLineAddress = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.City
                                Catch ex As Exception
                                End Try
                                Try
                                    vDInsContactCounty = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.County
                                Catch ex As Exception
                                End Try
                                Try
                                    vDInsContactCountry = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Country
                                Catch ex As Exception
                                End Try
                                Try
                                    vDInsContactPostCode = vReponse.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.PostCode
                                Catch ex As Exception
                                End Try

                                ' vMatchedPerson records whether an existing contact took the
                                ' handler details. When it stays False and a handler was named, a
                                ' new contact is created after the loop.
                                Dim vMatchedPerson As Boolean = False
                                Dim vOrg As New SOLMELIN.Org
                                ' The insurer organisation is addressed by the insurance company
                                ' ID from the defendant insurer record. Its contact list is where
                                ' the claim handler is searched for.
                                vOrg.ID = vDInsurer.InsuranceCompanyID

                                ' The first contact whose forename and surname equal the portal's
                                ' exactly, and whose ID is not blank, is taken as the handler.
                                ' Exit For stops the search after that match, so duplicate names
                                ' never update a second contact.
                                For Each vPerson In vOrg.GetOrgContacts(gConn)
                                    If vHasClaimHandler And vPerson.Surname = vDInsContactSurname And
                                            vPerson.Forename = vDInsContactName And Not String.IsNullOrWhiteSpace(vPerson.ID) Then
                                        ' The matched contact becomes the insurer record's claim
                                        ' handler. This link is stored only when the insurer
                                        ' record is saved after the loop.
                                        vDInsurer.ClaimHandler = vPerson.ID

                                        Dim vTP As New ThirdParty
                                        vTP.ID = vPerson.ID
                                        vTP.GetDetails(gConn, pCase.ID)
                                        'Only update the details provided by the claims portal
                                        vTP.WorkPhone = vDInsContactTelephoneNumber
                                        ' The email and every address line below are assigned even
                                        ' when blank. A matched contact's stored values are
                                        ' therefore replaced by whatever the portal gave,
                                        ' including empty text.
                                        vTP.EmailAddress = vDInsContactEmailAddress
                                        ' HouseID is made from the name, then a space, then the
                                        ' number. For example, name Rose Cottage and number 12
                                        ' give "Rose Cottage 12", and a name alone gives "Rose
                                        ' Cottage " with a trailing space.
                                        If Not String.IsNullOrWhiteSpace(vDInsContactHouseName) Then
                                            vTP.HouseID = vDInsContactHouseName & " "
                                        End If
                                        If Not String.IsNullOrWhiteSpace(vDInsContactHouseNumber) Then
                                            ' This appends to HouseID. With no house name, the
                                            ' number is added to the HouseID that GetDetails
                                            ' loaded for this contact.
                                            vTP.HouseID &= vDInsContactHouseNumber 'This will add house number to the house name if given
                                        End If
                                        vTP.Street1 = vDInsContact1stLineAddress1
                                        vTP.Street2 = vDInsContact1stLineAddress2
                                        vTP.District = vDInsContact2ndLineAddress
                                        vTP.Town = vDInsContact3rdLineAddress
                                        vTP.County = vDInsContactCounty
                                        vTP.Country = vDInsContactCountry
                                        vTP.Postcode = vDInsContactPostCode
                                        ' Saving against the case ID ties the contact update to
                                        ' this case in the same way as the defendant update above.
                                        vTP.Update(gConn, pUser.ID, pCase.ID)
                                        vMatchedPerson = True
                                        Exit For
                                    End If
                                Next
                                ' When the portal names a claim handler and no contact matches, a new
                                ' contact is created and linked to the insurer organisation. That way,
                                ' the next run can match it by name instead of creating another one.
                                If vHasClaimHandler And Not vMatchedPerson Then
                                    Dim vTP As New ThirdParty
                                    ' The new contact gets the same name, phone, email and address
                                    ' fields that a matched contact would have been given. The
                                    ' search on the next run can therefore find it by the same
                                    ' forename and surname.
                                    vTP.TypeOfPerson = "Contact"
                                    vTP.Title = " "
                                    vTP.Forename = vDInsContactName
                                    vTP.Surname = vDInsContactSurname
                                    vTP.WorkPhone = vDInsContactTelephoneNumber
                                    vTP.EmailAddress = vDInsContactEmailAddress
                                    If Not String.IsNullOrWhiteSpace(vDInsContactHouseName) Then
                                        ' The HouseID is built in the same way as for a matched
                                        ' contact, but on a new object. A number given without a
                                        ' name is therefore the whole HouseID.
                                        vTP.HouseID = vDInsContactHouseName & " "
                                    End If
                                    If Not String.IsNullOrWhiteSpace(vDInsContactHouseNumber) Then
                                        vTP.HouseID &= vDInsContactHouseNumber
                                    End If
                                    vTP.Street1 = vDInsContact1stLineAddress1
                                    vTP.Street2 = vDInsContact1stLineAddress2
                                    vTP.District = vDInsContact2ndLineAddress
                                    vTP.Town = vDInsContact3rdLineAddress
                                    vTP.County = vDInsContactCounty
                                    vTP.Country = vDInsContactCountry
                                    vTP.Postcode = vDInsContactPostCode
                                    ' vTP.ID is read straight after Add to link the new contact as
                                    ' claim handler and as an organisation contact. Add has to
                                    ' have set it by then.
                                    vTP.Add(gConn, pUser.ID, pCase.ID)
                                    vDInsurer.ClaimHandler = vTP.ID
                                    vOrg.AddOrgContact(gConn, vDInsurer.InsuranceCompanyID, vDInsurer.ClaimHandler)
                                End If
                                ' The insurer record is saved even when nothing changed.
                                vDInsurer.Update(gConn, "Defendant", pUser.ID, pCase.ID)

                                'Acknowledge liability admitted
                                If pphaseCacheId = "LiabilityAdmittedChildClaim" Then
                                    ' New Guid throws if pactivityEngineGuid is not a valid guid
                                    ' string, and the exception leaves the method before the case
                                    ' is saved. The reply's guid is uppercased before it is
                                    ' stored, which matches the form used by the entry comparison.
                                    Dim vObj = cpAPIClaims2.acknowledgeLiabilityAdmittedForChild(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                                    pactivityEngineGuid = vObj.ActivityEngineGuid.ToString
                                    pphaseCacheId = vObj.PhaseCacheId
                                    pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                                    pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                                    pCase.Status = pphaseCacheId
                                ElseIf pphaseCacheId = "LiabilityAdmitted" Then
                                    ' The incoming version is already in pCase.ProcessVersion at
                                    ' this point. For example, with subtype "A", a version above
                                    ' gRapidRelease_2_ProcessVersion is acknowledged, while other
                                    ' subtypes are compared with the ELPL threshold. Versions at
                                    ' or below the threshold are not acknowledged here.
                                    If ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or
                                            (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL)) Then
                                        Dim vObj = cpAPIClaims2.acknowledgeLiabilityAdmitted(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString
                                        pphaseCacheId = vObj.PhaseCacheId
                                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                                        pCase.Status = pphaseCacheId
                                    End If
                                End If
                            End If

                        End If
                        ' The response fetched at the start of this branch is passed in, so the
                        ' time limit is computed from the same claim data used above without
                        ' another read.
                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, vReponse, pAPIType, pAPIVersion)

                        vDocName = "InsurerResponse.pdf"
                        ' pphaseCacheId here is its value after any acknowledgement in this
                        ' branch, not necessarily the phase this branch was entered with.
                        If pphaseCacheId = "LiabilityAdmittedChildClaim" Then
                            pCase.Portal_LiabilityChildClaim = Now
                        Else
                            ' set liability admitted date
                            pCase.Portal_LiabilityAdmitted = Now
                        End If
                        ' LiabilityAdmit is set for both admission phases, in addition to the
                        ' phase-specific portal date above.
                        pCase.LiabilityAdmit = Now

                    Case "LiabilityRejected"

                        'Get the reasons why liability is rejected
                        Dim vReponse = cpAPIClaims.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
                        'For single defendant case if the latitude Dates of birth has changed from that on case then update thirdparty
                        If pCase.Defendants.Count = 1 Then
                            Dim vDateOfBirth As Date
                            Try
                                vDateOfBirth = vReponse.Data.InsurerResponse.DefendantDetails.PersonalDetails.DefendantsDob
                            Catch ex As Exception
                                'Do nothing
                            End Try
                            ' A date that was never read stays at the default Date, and this test
                            ' then leaves the stored date of birth untouched.
                            If vDateOfBirth <> Nothing Then
                                Dim vTP As New ThirdParty
                                vTP.ID = pCase.Defendants(0).DefendantID
                                vTP.GetDetails(gConn, pCase.ID)
                                vTP.DateofBirth = vDateOfBirth
                                vTP.Update(gConn, pUser.ID, pCase.ID)
                            End If
                        End If

                        ' A missing reasons field leaves this blank. The note is still written,
                        ' with an empty "Comments :" line.
                        Dim vNotAdmittedReasons As String = ""
                        Try
                            vNotAdmittedReasons = vReponse.Data.InsurerResponse.LiabilityCausation.UnadmittedLiabilityReasons
                        Catch ex As Exception
                        End Try
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Liability Rejected " & Environment.NewLine & "Comments : " & vNotAdmittedReasons & Environment.NewLine)
                        vDocName = "InsurerResponse.pdf"

                        ' The AlternativeID and status are set again from the incoming values. The
                        ' call below has no Try, so if it throws, the exception leaves the method
                        ' before the case is saved.
                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper
                        pCase.Status = pphaseCacheId

                        ' The denial acknowledgement returns the next phase and guid. These
                        ' replace the caller's values and are written into AlternativeID and
                        ' Status.
                        Dim vObj = cpAPIClaims2.acknowledgeDeniedLiability(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString
                        pphaseCacheId = vObj.PhaseCacheId
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper

                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                        pCase.Status = pphaseCacheId
                        ' ProcessInd "E" is set together with removal of the "X" special task, as
                        ' in the other branches that note the claim leaving portal handling.
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_LiabilityRejected = Now

                    Case "LiabilityAdmittedWithNegligence"
                        ' This phase is acknowledged at once without reading the claim. Everything
                        ' after it uses the phase and guid that the reply returns.
                        Dim vObj = cpAPIClaims2.acknowledgeLiabilityAdmittedWithNeg(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString
                        pphaseCacheId = vObj.PhaseCacheId
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                        pCase.Status = pphaseCacheId
                        ' The time limit does not come from GetRapidTimeOut here. It is 10 working
                        ' days, as AddWorkingDays counts them, starting from one day after the
                        ' current time.
                        pCase.raPIDTimeLimit = AddWorkingDays(Now.AddDays(1), 10)
                        ' The note shows the phase returned by the acknowledgement, not the
                        ' incoming LiabilityAdmittedWithNegligence.
                        Dim tmpStatus As String = " " & pphaseCacheId
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        pCase.Portal_LiabilityAdmittedWithNeg = Now
                        pCase.LiabilityAdmit = Now

                    Case "LiabilityDecisionTimeout"
                        ' ProcessInd is set before the note and set again after the optional
                        ' acknowledgement. The second assignment ensures the value whether or not
                        ' that call ran.
                        pCase.ProcessInd = "E"
                        Dim tmpStatus As String = " Stage 1 Liability Decision Time Limit Reached. Claim taken out of the Claims Portal Process"
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)

                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper
                        pCase.Status = pphaseCacheId

                        ' The timeout is acknowledged only above the release-1 version threshold
                        ' for the case's subtype. At lower versions the case keeps the incoming
                        ' phase and guid.
                        If ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_1_ProcessVersion) Or
                                (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_1_ProcessVersion_ELPL)) Then
                            Dim vObj = cpAPIClaims2.acknowledgeLiabilityDecisionTimeout(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                            pactivityEngineGuid = vObj.ActivityEngineGuid.ToString
                            pphaseCacheId = vObj.PhaseCacheId
                            pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                            pCase.Status = pphaseCacheId
                        End If

                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_LiabilityDecisionTimeout = Now


                    Case "FraudStated"

                        'Get fraud stated reason
                        Dim vReponse = cpAPIClaims.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
                        Dim vFraudStatedReason As String = ""
                        ' A missing FraudComment is reported through the error handler, with its
                        ' message and stack trace appended to ptxtStatus. Processing then
                        ' continues with a blank reason rather than stopping.
                        Try
                            vFraudStatedReason = vReponse.Data.ApplicationData.FraudStated.FraudComment
                        Catch ex As Exception
                            ptxtStatus = ptxtStatus & "..........An Error has occurred " & ex.Message & Environment.NewLine
                            ptxtStatus = ptxtStatus & ex.StackTrace & Environment.NewLine
                            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Case Status: " & pphaseCacheId & "Missing Attribute FraudComment  " & pApplicationID, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                        End Try

                        ' The note is written even when the comment could not be read, and then
                        ' ends after "Fraud Stated:".
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Fraud Stated: " & vFraudStatedReason & Environment.NewLine)


                        'Acknowledge fraud stated
                        Dim vObj = cpAPIClaims2.acknowledgeFraudStated(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                        ' The acknowledgement reply supplies the phase and uppercased guid stored
                        ' on the case and returned to the caller.
                        pphaseCacheId = vObj.PhaseCacheId
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper

                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                        pCase.Status = pphaseCacheId
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_FraudStated = Now

                    Case "FraudStatedEnd"

                        ' This end phase makes no portal call. It only sets ProcessInd, clears the
                        ' special task and stamps the end of the claim.
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_EndOfClaim = Now

                    Case "Stage1Complete"
                        ' Stage 1 completion writes its note, sets ProcessInd "E" and removes the
                        ' "X" task, but makes no portal call.
                        Dim tmpStatus As String = " Stage 1 Complete. Claim taken out of the Claims Portal Process"
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_S1_Complete = Now

                    Case "StartOfStage21"
                        ' The stage 2 start date is set for every process version. Only the
                        ' interim-pack check below depends on the release-2 threshold.
                        pCase.Portal_S2_Start = Now

                        If ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or
                                (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL)) Then
                            ' The claim is read to find the portal's first interim settlement pack
                            ' and its payment request.
                            Dim vReponse = cpAPIClaims.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)

                            ' Index 0 of the pack list is read. An empty or missing list throws
                            ' inside the Try, and then the number stays 0 and the request date
                            ' stays at the default Date.
                            Dim vInterimPaymentNumber As Integer = 0
                            Try
                                vInterimPaymentNumber = vReponse.Data.InterimSettlementPackList.InterimSettlementPack(0).InterimPaymentNumber
                            Catch ex As Exception
                            End Try

                            Dim vDateOfRequest As Date
                            Try
                                vDateOfRequest = vReponse.Data.InterimSettlementPackList.InterimSettlementPack(0).InterimPayment.ClaimantRequestForInterimPayment.DateOfRequest
                            Catch ex As Exception
                            End Try

                            'Add the next interim pack when the latest request matches the current pack
                            If vDateOfRequest <> Nothing AndAlso vInterimPaymentNumber = pCase.LatestInterimPackID Then
                                ' A new pack is added only when the portal's pack number equals
                                ' the case's latest pack ID and a request date exists. For
                                ' example, with latest ID 1 and portal pack 1 requested, pack 2 is
                                ' saved and becomes the latest. A rerun with the same data then
                                ' sees 1 against 2 and adds nothing.
                                Dim vInterimPack As New SOLMELIN.InterimSettlementPack
                                vInterimPack.CaseID = pCase.ID
                                vInterimPack.PackID = vInterimPaymentNumber + 1
                                ' The new pack is stored for the case before it is added to the
                                ' in-memory list and LatestInterimPackID. Those two in-memory
                                ' changes reach the database only if the case is saved later.
                                vInterimPack.Update(gConn, pUser)

                                Dim vPackInfo As New SOLMELIN.SettlementPackInfo
                                vPackInfo.PackID = vInterimPack.PackID
                                pCase.InterimSettlementPacksInfo.Add(vPackInfo)
                                pCase.LatestInterimPackID = vPackInfo.PackID
                            End If
                        End If

                    Case "InterimSettlementPackForm"


                    Case "InterimSettlementPackRejected"

                        'Get the rejection reason
                        Dim vReponse = cpAPIClaims.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
                        Dim InterimPackRejectedComment As String = ""
                        Try
                            InterimPackRejectedComment = vReponse.Data.ApplicationData.InterimPackRejected.InterimPackRejectionComment
                        Catch ex As Exception
                            ptxtStatus = ptxtStatus & "..........An Error has occurred " & ex.Message & Environment.NewLine
                            ptxtStatus = ptxtStatus & ex.StackTrace & Environment.NewLine
                            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Case Status: " & pphaseCacheId & "Missing Attribute InterimPackRejectionComment  " & pApplicationID, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                        End Try

                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Interim Pack Rejected : " & InterimPackRejectedComment & Environment.NewLine)


                        'Acknowledge response
                        Dim vObj = cpAPIClaims2.acknowledgeRejectedInterimSettlementPack(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))

                        ' The acknowledgement reply gives the phase and guid stored on the case.
                        ' The rejection date and the interim pack document name follow it.
                        pphaseCacheId = vObj.PhaseCacheId
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                        pCase.Status = pphaseCacheId
                        pCase.Portal_InterimPaymentRequestRejected = Now
                        vDocName = "InterimSettlementPack.pdf"

                    Case "InterimPaymentDecision"

                        'User clicks action on Task list to TOL or response
                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)

                    Case "InterimPaymentDecisionTimeout"

                    Case "AcceptanceOfPartialInterimPayment"
                        ' ProcessInterimSettlementPack receives the note text for a partial offer,
                        ' and the interim pack PDF is then queued for download.
                        ProcessInterimSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Partial Interim Offer Received", pAPIType, pAPIVersion)
                        vDocName = "InterimSettlementPack.pdf"

                    Case "DecisionForPartialInterimPayment"

                    Case "WaitingForInterimPayment"
                        ' This differs from the partial-offer branch only in the note text passed
                        ' and in recalculating the time limit afterwards.
                        ProcessInterimSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Interim offer Received", pAPIType, pAPIVersion)
                        vDocName = "InterimSettlementPack.pdf"
                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)


                    Case "Stage21Complete"

                        ' Only the completion date is stored. The case moves no further until
                        ' another phase is reported.
                        pCase.Portal_S2_1_Complete = Now

                        ' Manual User Intervention Required
                        ' to indicate the end of Interime Payment or
                        ' not. We can proceed to start of stage 2


                    Case "Stage2SettlementPackForm"

                    Case "Stage2SettlementPackDecision"
                        ' The request date is set only if it is still unset. Repeated decision
                        ' phases therefore keep the first time this phase was seen.
                        If pCase.InterimPaymentDateRequested = Nothing Then
                            pCase.InterimPaymentDateRequested = Now

                        End If

                    ' Any failure in this Try, including the acknowledgement call, is rethrown,
                    ' so the case is not saved and a later run retries. The caller logs it.
                    Case "Stage2SettlementPackDecisionTimeout"
                        Try
                            ' The acknowledgement comes first, so the end-of-process changes below
                            ' are made only if the portal accepted it.
                            Dim vObj = cpAPIClaims2.acknowledgeStage2SPFDecisionTimeout(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                            pphaseCacheId = vObj.PhaseCacheId
                            pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                            pCase.Status = pphaseCacheId
                            pCase.ProcessInd = "E"
                            Dim vTask As New Task
                            vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            Dim tmpStatus As String = " Stage 2 Settlement Pack Decision Time Limit Reached. Claim Portal Process Ended"
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)

                            ' Both the timeout date and the general end-of-claim date get the same
                            ' current time.
                            pCase.Portal_S2_DecisionTimeout = Now
                            pCase.Portal_EndOfClaim = Now
                        Catch ex As Exception
                            Throw
                        End Try

                    Case "Stage2SettlementPackRepudiation"

                        ' The settlement pack is processed before the repudiation is acknowledged.
                        ' Neither call has a Try, so a failure in either one leaves the method
                        ' before the case is saved.
                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Repudiated. Claim Portal Process Ended", "Stage2SettlementPack", pAPIType, pAPIVersion)
                        vDocName = "SettlementPack.pdf"

                        ' The reply replaces the phase and guid. The case is then taken out of
                        ' portal handling whatever phase comes back.
                        Dim vObj = cpAPIClaims2.acknowledgeStage2SPFRepudiation(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                        pphaseCacheId = vObj.PhaseCacheId
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                        pCase.Status = pphaseCacheId

                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_S2_Repudiated = Now
                        pCase.Portal_EndOfClaim = Now

                    Case "Stage2SettlementPackConfirmation"
                        ' The confirmed pack is processed before the acknowledgement. Whether the
                        ' claim ends depends on the phase that the acknowledgement returns.
                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Confirmed", "Stage2SettlementPack", pAPIType, pAPIVersion)
                        vDocName = "SettlementPack.pdf"

                        Dim vObj = cpAPIClaims2.acknowledgeStage2SPFConfirmation(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                        pphaseCacheId = vObj.PhaseCacheId
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                        pCase.Status = pphaseCacheId

                        ' The process ends only when the portal answers with the confirmation-end
                        ' phase. Any other reply leaves ProcessInd, the task and the end date
                        ' unchanged.
                        If pphaseCacheId = "Stage2SettlementPackConfirmationEnd" Then
                            pCase.ProcessInd = "E"
                            Dim vTask As New Task
                            vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            Dim tmpStatus As String = "Claims Portal Process Ended"
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                            pCase.Portal_EndOfClaim = Now
                            ' A costs-due task is created with a due date 14 days from now, for
                            ' the batch user, with "2" as its last argument.
                            AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")
                        End If

                        ' The confirmation date is set whether or not the reply ended the process.
                        pCase.Portal_S2_Confirmed = Now


                    Case "Stage2SettlementPackCounterOffer"

                    Case "Stage2SettlementPackCounterOfferByCM"

                        ' The claim is read to report the latest defendant response in the case
                        ' note.
                        Dim vReponse = cpAPIClaims.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
                        Dim vComments As String = ""
                        Dim vNetAmount As String = ""
                        Dim vGrossAmount As String = ""
                        Try
                            ' Last throws on an empty reply list, and the Try keeps the amount
                            ' blank. A missing AgreedAmount gives the same result.
                            vNetAmount = vReponse.Data.Stage2SettlementPack.AgreementData.DefendantResponsesToClaimantReplies.Last.AgreedAmount.ToString
                        Catch ex As Exception
                        End Try

                        Try
                            vComments = vReponse.Data.Stage2SettlementPack.AgreementData.DefendantResponsesToClaimantReplies.Last.Comments
                        Catch ex As Exception
                            vComments = ""
                        End Try
                        Try
                            vGrossAmount = vReponse.Data.Stage2SettlementPack.AgreementData.DefendantResponsesToClaimantReplies.Last.GrossAmount.ToString
                        Catch ex As Exception
                        End Try

                        ' The note carries the net amount and comments only, so a blank amount or
                        ' comment appears as an empty value in the note.
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Stage 2 Counter Offer Sent. Net Amount: " & vNetAmount & Environment.NewLine & "Comments : " & vComments & Environment.NewLine)
                        vDocName = "SettlementPack.pdf"

                        ' The fetched response is passed in, so the time limit uses the same claim
                        ' data as the note.
                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, vReponse, pAPIType, pAPIVersion)


                    Case "Stage2SettlementPackCounterOfferDecision"
                        '' This phase is after:-
                        '' Defendant gets counter offer from Claimant
                        '' or sends Claimant a counter offer.

                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Counter Offer Received", "Stage2SettlementPack", pAPIType, pAPIVersion)
                        vDocName = "SettlementPack.pdf"

                        'Check if this is the first stat 2 counter offer received
                        If pCase.Portal_S2_FirstCounterOfferReceived = Nothing Then
                            ' Only the first counter offer is dated. Later counter-offer phases
                            ' leave the existing date as it is.
                            pCase.Portal_S2_FirstCounterOfferReceived = Now
                        End If

                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)

                    Case "Stage2SettlementPackAgreementDecision"

                        ' Agreement decisions are processed with the same note text, pack type and
                        ' first-offer date as counter-offer decisions.
                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Counter Offer Received", "Stage2SettlementPack", pAPIType, pAPIVersion)
                        vDocName = "SettlementPack.pdf"

                        'Check if this is the first stat 2 counter offer received
                        If pCase.Portal_S2_FirstCounterOfferReceived = Nothing Then
                            pCase.Portal_S2_FirstCounterOfferReceived = Now
                        End If

                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)

                    Case "Stage2SettlementPackAgreed"
                        ' This agreed phase ends portal handling without any acknowledgement call
                        ' and without removing the "X" task.
                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Agreed by Insurer. Claims Portal Process Ended", "Stage2SettlementPack", pAPIType, pAPIVersion)
                        vDocName = "SettlementPack.pdf"
                        pCase.ProcessInd = "E"
                        pCase.Portal_S2_SettlementPackAgreed = Now
                        pCase.Portal_EndOfClaim = Now
                    Case "Stage2SettlementPackAgreedCR"

                        ' A failure anywhere in here leaves the settlement pack partly processed
                        ' and the status unacknowledged. It is rethrown, so the case is not saved.
                        Try
                            ' In this branch the pack is processed before the acknowledgement.
                            ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Agreed by Insurer", "Stage2SettlementPack", pAPIType, pAPIVersion)
                            vDocName = "SettlementPack.pdf"
                            Dim vObj = cpAPIClaims2.acknowledgeStage2SPFAgreed(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                            pphaseCacheId = vObj.PhaseCacheId
                            pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                            pCase.Status = pphaseCacheId
                            pCase.Portal_S2_SettlementPackAgreed = Now
                            ' Only the agreed-end reply ends the process and adds the 14-day costs
                            ' task. Other replies keep the case active with the new phase.
                            If pphaseCacheId = "Stage2SettlementPackAgreedEnd" Then
                                pCase.ProcessInd = "E"
                                Dim vTask As New Task
                                vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                Dim tmpStatus As String = "Claims Portal Process Ended"
                                pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                                pCase.Portal_EndOfClaim = Now
                                AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")
                            End If
                        Catch ex As Exception
                            Throw
                        End Try

                    Case "Stage2SettlementPackNotAgreedCR"
                        Try
                            ' Same order as the agreed branch: the pack is processed, then the
                            ' acknowledgement is made, and any failure is rethrown.
                            ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Not Agreed by Insurer", "Stage2SettlementPack", pAPIType, pAPIVersion)
                            vDocName = "SettlementPack.pdf"
                            Dim vObj = cpAPIClaims2.acknowledgeStage2SPFNotAgreed(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                            pphaseCacheId = vObj.PhaseCacheId
                            pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                            pCase.Status = pphaseCacheId
                            ' The end check compares with the confirmation-end phase. When it
                            ' matches, the process ends, but no costs task is added.
                            If pphaseCacheId = "Stage2SettlementPackConfirmationEnd" Then
                                pCase.ProcessInd = "E"
                                Dim vTask As New Task
                                vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                Dim tmpStatus As String = "Claims Portal Process Ended"
                                pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                                pCase.Portal_EndOfClaim = Now
                            End If
                            ' The confirmation date is set on every successful pass through this
                            ' branch, whether or not the process ended.
                            pCase.Portal_S2_Confirmed = Now
                        Catch ex As Exception
                            Throw
                        End Try

                    Case "Stage2SettlementPackAllDamagesAgreed"
                        'This will be followed by stage 2 additional damage states
                        Try
                            ' Here the acknowledgement runs before ProcessSettlementPack. If pack
                            ' processing then fails, the error is rethrown after the portal has
                            ' already moved to its next phase.
                            Dim vObj = cpAPIClaims2.acknowledgeAdditionalDamagesAgreement(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                            pphaseCacheId = vObj.PhaseCacheId
                            pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                            pCase.Status = pphaseCacheId
                            pCase.Portal_S2SPAdditionalAllDamagesAgreed = Now
                            ' The additional damages pack type is passed instead of
                            ' Stage2SettlementPack, and the additional damages PDF is chosen.
                            ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack All Damages Agreed", "Stage2AdditionalDamagesPack", pAPIType, pAPIVersion)
                            vDocName = "Stage 2 Additional Damages.pdf"
                            ' The process ends only on the all-damages-agreed-end reply. The costs
                            ' task is then added with the same 14-day due date.
                            If pphaseCacheId = "Stage2SettlementPackAllDamagesAgreedEnd" Then
                                pCase.ProcessInd = "E"
                                Dim vTask As New Task
                                vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                Dim tmpStatus As String = "Claims Portal Process Ended"
                                pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                                pCase.Portal_EndOfClaim = Now
                                AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")
                            End If
                        Catch ex As Exception
                            Throw
                        End Try

                    Case "Stage2SettlementPackAllDamagesAgreedCR"
                        'This will be followed by stage 2 additional damage states
                        Try

                            ' The same order and end check as the previous branch, but with the
                            ' acknowledgeAllDamagesAgreed call.
                            Dim vObj = cpAPIClaims2.acknowledgeAllDamagesAgreed(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                            pphaseCacheId = vObj.PhaseCacheId
                            pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                            pCase.Status = pphaseCacheId
                            pCase.Portal_S2SPAdditionalAllDamagesAgreed = Now
                            ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack All Damages Agreed", "Stage2AdditionalDamagesPack", pAPIType, pAPIVersion)
                            vDocName = "Stage 2 Additional Damages.pdf"
                            If pphaseCacheId = "Stage2SettlementPackAllDamagesAgreedEnd" Then
                                pCase.ProcessInd = "E"
                                Dim vTask As New Task
                                vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                Dim tmpStatus As String = "Claims Portal Process Ended"
                                pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                                pCase.Portal_EndOfClaim = Now
                                AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")
                            End If
                        Catch ex As Exception
                            Throw
                        End Try

                    Case "Stage2SettlementPackAdditionalDamagesDecisionCR"

                        ' Only the additional damages pack is processed. No acknowledgement is
                        ' made, so the case keeps the incoming phase and guid.
                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Additional Damages Counter Offer Received", "Stage2AdditionalDamagesPack", pAPIType, pAPIVersion)
                        vDocName = "Stage 2 Additional Damages.pdf"


                    Case "Stage2SettlementPackAdditionalDamagesTimeout"
                        ' The timeout acknowledgement may lead into a second acknowledgement,
                        ' chosen by the phase that this first reply returns.
                        Dim vObj = cpAPIClaims2.acknowledgeAdditionalDamagesDecisionTimeout(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                        pphaseCacheId = vObj.PhaseCacheId
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                        pCase.Status = pphaseCacheId
                        pCase.Portal_S2SPAdditionalDamagesTimeout = Now
                        Dim tmpStatus As String = "Stage 2 Settlement Pack Additional Damages Timeout."
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        ' Example: a reply of ...AdditionalDamagesNotAgreedCR leads to a
                        ' decision-timeout acknowledgement and ends the process. A reply of
                        ' ...NoDamagesAgreedCR leads to an additional-damages agreement. Any other
                        ' reply stops after the first call.
                        If pphaseCacheId = "Stage2SettlementPackAdditionalDamagesNotAgreedCR" Then
                            'Capture this rejection as Stage 3 case
                            Dim vObj1 = cpAPIClaims2.acknowledgeStage2SPFDecisionTimeout(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                            ' Here pactivityEngineGuid keeps Guid.ToString's lowercase form, and
                            ' only AlternativeID is uppercased. The entry check uppercases the
                            ' guid before comparing, so a later run still matches.
                            pactivityEngineGuid = vObj1.ActivityEngineGuid.ToString
                            pphaseCacheId = vObj1.PhaseCacheId
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper
                            pCase.Status = pphaseCacheId
                            pCase.ProcessInd = "E"
                            Dim vTask As New Task
                            vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            ' tmpStatus is reused, so a second note records the partial agreement
                            ' and the end of the process after the timeout note.
                            tmpStatus = "Stage 2 Settlement Pack Partially agreed. Claims Portal Process Ended"
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                            pCase.Portal_EndOfClaim = Now
                        ElseIf pphaseCacheId = "Stage2SettlementPackNoDamagesAgreedCR" Then
                            'This results in agreeing the main claim i.e. no additional damages claimed
                            Dim vObj1 = cpAPIClaims2.acknowledgeAdditionalDamagesAgreement(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                            ' The second reply's phase and guid replace those from the first
                            ' acknowledgement. The process is not ended in this path.
                            pactivityEngineGuid = vObj1.ActivityEngineGuid.ToString
                            pphaseCacheId = vObj1.PhaseCacheId
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper
                            pCase.Status = pphaseCacheId
                        End If

                    Case "Stage2SettlementPackPartiallyAgreedEnd"
                        ' End phases reached directly process the pack and end the process. The
                        ' portal has already settled this phase, so no acknowledgement is made.
                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Partially agreed. Claims Portal Process Ended", "Stage2AdditionalDamagesPack", pAPIType, pAPIVersion)
                        vDocName = "Stage 2 Additional Damages.pdf"
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_EndOfClaim = Now
                        AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")

                    Case "Stage2SettlementPackAllDamagesAgreedEnd"

                        ' Same as the partially-agreed end, with its own note and also the
                        ' all-damages-agreed date.
                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack All Damages agreed. Claims Portal Process Ended", "Stage2AdditionalDamagesPack", pAPIType, pAPIVersion)
                        vDocName = "Stage 2 Additional Damages.pdf"
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_S2SPAdditionalAllDamagesAgreed = Now
                        pCase.Portal_EndOfClaim = Now
                        AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")

                    Case "Stage2SettlementPackAgreedEnd"
                        ' This end phase processes the standard settlement pack and ends the
                        ' process but, unlike the two end phases above, adds no costs task.
                        ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Agreed by Insurer. Claims Portal Process Ended", "Stage2SettlementPack", pAPIType, pAPIVersion)
                        vDocName = "SettlementPack.pdf"
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_EndOfClaim = Now

                    Case "CourtProceedingsPackForm"

                    Case "CourtProceedingsPackFormResponse"

                    Case "EndOfStage2"
                        'Court Proceedings Pack Response Received
                        ProcessCourtProceedingsPack(ptxtStatus, pUser, pCase, pApplicationID, "Court Proceedings Pack Response Received. Claims Portal Process Ended", pAPIType, pAPIVersion)
                        vDocName = "CourtProceedingsPackRequest.pdf"
                        ' The reply's phase and guid are stored, and then the case is ended
                        ' whatever phase comes back.
                        Dim vObj = cpAPIClaims2.acknowledgeCPPFResponse(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))
                        pphaseCacheId = vObj.PhaseCacheId
                        pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                        pCase.Status = pphaseCacheId

                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                        pCase.Portal_EndOfClaim = Now

                    Case "ExitProcess"

                        ' The claim is read to learn the exit comment and which side's exit record
                        ' carries it.
                        Dim vReponse = cpAPIClaims.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)

                        Dim vExitProcessByCR As Boolean = False
                        Dim vErrNotAdmittedReasons As String = ""
                        ' If ExitCm has a comment path, the flag becomes True. If the path is
                        ' missing, the comment stays blank and the flag stays False.
                        Try
                            vErrNotAdmittedReasons = vReponse.Data.ApplicationData.ExitProcess.ExitCm.ExitComment
                            vExitProcessByCR = True
                        Catch ex As Exception
                        End Try

                        ' ExitCr is tried only when ExitCm gave a blank or missing comment, and
                        ' reading it clears the flag. Example: ExitCm missing and ExitCr present
                        ' gives False. ExitCm present but blank with ExitCr missing keeps True.
                        If vErrNotAdmittedReasons = "" Then
                            Try
                                vErrNotAdmittedReasons = vReponse.Data.ApplicationData.ExitProcess.ExitCr.ExitComment
                                vExitProcessByCR = False
                            Catch ex As Exception
                            End Try
                        End If

                        ' Only when the flag is True is the exit noted, acknowledged and ended.
                        ' Otherwise the branch changes nothing beyond the status written earlier.
                        If vExitProcessByCR = True Then
                            ' The insurer name falls back to the fixed text when the response
                            ' lacks it, as in the claim-rejected branch.
                            Dim vInsurerName As String = "Compensator"
                            Try
                                vInsurerName = vReponse.Data.ApplicationData.ApplicationIds.InsurerName
                            Catch ex As Exception
                            End Try
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Case taken out of the Claims Portal Process by " & vInsurerName & Environment.NewLine & "Reason:" & vErrNotAdmittedReasons & Environment.NewLine)


                            ' The exit acknowledgement reply supplies the phase and guid before
                            ' ProcessInd is set and the "X" task is removed.
                            Dim vObj = cpAPIClaims2.acknowledgeExitProcess(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))

                            pphaseCacheId = vObj.PhaseCacheId
                            pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                            pCase.Status = pphaseCacheId

                            pCase.ProcessInd = "E"
                            Dim vTask As New Task
                            vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_ExitProcessCOMP = Now
                        End If

                    Case "ExitProcessEnd"
                        ' The note uses pCase.Status, which here is still the incoming phase.
                        Dim tmpStatus As String = " Status updated to " & pCase.Status
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                    Case "AcknowledgeRejectedClaim"

                        'This will either be automatic or we will make a call for the user
                        If ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or
                                (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL)) Then
                            ' gAutoExitRejectedClaims chooses between exiting the rejected claim
                            ' and only acknowledging it. Only the exit path sets ProcessInd here,
                            ' but the code after the If sets it for both paths anyway.
                            If gAutoExitRejectedClaims Then
                                Dim vObj = cpAPIClaims2.exitRejectedClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))

                                pphaseCacheId = vObj.PhaseCacheId
                                pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                                pCase.ProcessInd = "E"
                            Else
                                Dim vObj = cpAPIClaims2.acknowledgeRejectedClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID, New SOLMELIN.ClaimsPortal.Model.ActivityEngineGuid(New Guid(pactivityEngineGuid)))

                                pactivityEngineGuid = vObj.ActivityEngineGuid.ToString
                                pphaseCacheId = vObj.PhaseCacheId
                                pactivityEngineGuid = vObj.ActivityEngineGuid.ToString.ToUpper
                            End If
                            ' Both portal paths store the returned guid, uppercased, and the
                            ' returned phase.
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid
                            pCase.Status = pphaseCacheId
                        End If

                        ' The note shows the phase after any portal call, and every path through
                        ' this branch ends with ProcessInd "E" and the "X" task removed.
                        Dim tmpStatus As String = " Status updated to " & pCase.Status
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                    Case "ExitRejectedClaim"
                        ' These end phases make no portal call. Each writes a status note from the
                        ' incoming phase, sets ProcessInd and clears the special task.
                        Dim tmpStatus As String = " Status updated to " & pCase.Status
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                    Case "ClaimRejectedEnd"
                        Dim tmpStatus As String = " Status updated to " & pCase.Status
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        pCase.ProcessInd = "E"
                        Dim vTask As New Task
                        vTask.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                    Case "StartS2SPAdditionalDamages"
                        ' The start of additional damages only adds a note and recalculates the
                        ' time limit.
                        Dim tmpStatus As String = " Status updated to " & pCase.Status
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)

                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)

                    Case Else
                        ' Any phase not listed above is still stored as the case status, and this
                        ' note names it so it can be looked into.
                        Dim tmpStatus As String = " Unknown Status (" & pCase.Status & ") Received"
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & tmpStatus & Environment.NewLine)
                        ' The time limit is recalculated even for unknown phases, in the same way
                        ' as for the listed decision phases.
                        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing, pAPIType, pAPIVersion)

                End Select

            End If

            ' With pUpdateCase False, none of the status, guid, version or field changes above are
            ' written by this method, and the caller has to save the returned case.
            If pUpdateCase Then
                Dim vuser As New SOLMELIN.User
                ' The case is saved under a fixed user with ID "BATCH", not under pUser, so the
                ' save is attributed to the batch user.
                vuser.ID = "BATCH"
                pCase.Update(gConn, vuser)
            End If
        End If


        ' This runs on every call, outside the change check, so documents are checked even when
        ' nothing changed. In that case vDocName is Nothing.
        CheckAndDownloadDocuments(ptxtStatus, pCase, pClaim, pApplicationID, vDocName, pUser, pAPIType, pAPIVersion)

        ' The returned object is the one passed in, carrying every change made above whether or
        ' not it was saved.
        Return pCase
    End Function


End Class
