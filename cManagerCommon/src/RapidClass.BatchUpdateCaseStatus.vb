' Applies a portal phase change to a case during a batch run: when the case's stored status,
' combined application and engine ID, or process version differs from the incoming values, it
' bills a zero-cost status entry, stamps the new values on the case and dispatches on the phase
' ID. Phase branches variously fetch the claim XML through GetClaim or GetClaim_ELPL, append
' timestamped case notes, send a matching acknowledgement, set portal date stamps and time limits,
' and on ending phases set ProcessInd to "E" and remove the case's "X" special task. Billing,
' notes, contacts, insurance, packs and task removals go through gConn as each branch runs, while
' the case record is saved at the end only when pUpdateCase is True. Status and AlternativeID are
' stamped before each acknowledgement call, which receives the case, and stamped again after it.
' The chosen document name then goes to CheckAndDownloadDocuments, which is called whether or not
' anything changed.
Imports System.Xml
Imports SOLMELIN
Partial Public Class RapidClass
    ''' <summary>
    ''' Takes the incoming phase (pphaseCacheId, pphaseCacheName), the portal application ID, the
    ''' engine GUID and the process version, and returns the same pCase instance it was given,
    ''' changed in place. The stored AlternativeID is built as pApplicationID &amp; "::" &amp; the
    ''' upper-cased GUID, so application "123" with GUID "ab-12" gives "123::AB-12". pphaseCacheName
    ''' is used only in the debug trace and the billing narrative, and pClaim is only passed on to
    ''' CheckAndDownloadDocuments. ptxtStatus is ByRef, collects log text here and is passed on to
    ''' the helpers that take it.
    ''' </summary>
    Public Function RAPIDBatchUpdateCaseStatus(
                      pUpdateCase As Boolean,
                      ByRef ptxtStatus As String,
                      pUser As User,
                      pCase As [Case],
                      pClaim As PIPWSWebReference.claim,
                      pApplicationID As String,
                      ByRef pphaseCacheId As String,
                      pphaseCacheName As String,
                      ByRef pactivityEngineGuid As String,
                      pProcessVersion As Decimal) As [Case]


        ' Stays Nothing unless a phase branch names a document; it is handed to
        ' CheckAndDownloadDocuments at the end even when no branch ran.
        Dim vDocName As String = Nothing
        ' Runs only when gDebug is set. pCase must not be Nothing, since pCase.ID is read here and
        ' again below without a check.
        If gDebug Then ptxtStatus += "Updating Case Status" &
            " Case ID:" & pCase.ID.ToString() &
            " Application ID: " & pApplicationID &
            " PhaseCacheName:" & pphaseCacheName & Environment.NewLine
        ' Every portal read and acknowledgement in this method goes through this separate
        ' RapidClass instance rather than through Me.
        Dim vClass As New RapidClass
        ' Reused across branches: ReturnData is cast to XmlDocument after GetClaim calls and to
        ' claimInfo after acknowledgement calls.
        Dim vClaimResponse As RapidClass.RapidClassResponse
        ' A case with ID 0 skips all status handling and saving, but still reaches the document
        ' check at the end.
        If Not (pCase.ID = 0 Or pCase.ID = 0) Then
            ' Work is done only when at least one of the three values differs. For example, stored
            ' status "LiabilityDecision" with incoming "LiabilityAdmitted" passes; if status,
            ' AlternativeID and version all match, nothing is written and the case is not saved.
            If pCase.Status <> pphaseCacheId Or
               pCase.AlternativeID <> pApplicationID & "::" & pactivityEngineGuid.ToUpper() Or
               pCase.ProcessVersion <> pProcessVersion Then
                'updates
                If pCase.Status <> pphaseCacheId Then
                    'Its part of the rapid process do not bill the customer
                    Dim vBilling As New Billing
                    ' A zero-unit, zero-cost entry with equal start and end times, logged against
                    ' pUser as fee earner, records that the status changed and the name of the new
                    ' phase.
                    vBilling.ID = 0
                    vBilling.StartTime = Date.Now
                    vBilling.EndTime = vBilling.StartTime
                    vBilling.CaseID = pCase.ID
                    vBilling.FeeEarnerID = pUser.ID
                    vBilling.Narrative = "Case Status Updated to : " & pphaseCacheName
                    vBilling.FileName = ""
                    vBilling.NoOfUnits = 0
                    vBilling.Quantity = 0
                    vBilling.UnitCost = 0
                    vBilling.TypeofEntry = "U"
                    vBilling.BranchID = pCase.BranchID
                    ' pCase.Status still holds the old status here, because the new one is
                    ' assigned further down; moving that assignment above this block would record
                    ' the new status instead.
                    vBilling.CaseStatusAtTime = pCase.Status
                    vBilling.FixedFeeEntry = pCase.FixedFeeCase
                    vBilling.NonChargeable = False
                    vBilling.UnitType = "U"
                    ' Saved straight away through gConn with the global minutes-per-unit, VAT
                    ' rates and linked-transaction setting, whether or not pUpdateCase is True.
                    vBilling.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
                End If
                Dim vStatusOnly As Boolean = False
                ' Version-only change: when status and AlternativeID already match and only the
                ' process version differs, vStatusOnly skips the phase Select entirely. For
                ' example, the same status and ID with version 2 stored and 3 incoming stamps 3 on
                ' the case, runs no branch and still saves if pUpdateCase is True. No billing
                ' entry is made then, since the status is unchanged.
                If pCase.ProcessVersion <> pProcessVersion And pCase.Status = pphaseCacheId And pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper() Then
                    'just mark the process version for now
                    vStatusOnly = True
                End If
                ' The new values are stamped before dispatch, so branches that note " Status
                ' updated to " & pCase.Status report the incoming phase, and the version gates
                ' below compare the incoming process version.
                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                pCase.Status = pphaseCacheId
                pCase.ProcessVersion = pProcessVersion
                If Not vStatusOnly Then
                    ' Dispatches on the incoming phase ID. Labels with no body leave only the
                    ' values stamped above; an ID not listed goes to Case Else.
                    Select Case pphaseCacheId
                        Case "ClaimDataInputEdit"

                        Case "ClaimAcknowledgement"
                            ' pCase.Status already equals the incoming phase here, so the note
                            ' names the new status.
                            Dim txt As String = " Status updated to " & pCase.Status
                            ' Notes are prefixed with the current time as ddMMMyy then HH:mm and "
                            ' (System) "; the month abbreviation follows the current culture.
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & txt & Environment.NewLine)

                            ' Passing Nothing as the last argument gives GetRapidTimeOut no claim
                            ' document; only the liability-admitted and counter-offer-by-CM
                            ' branches pass the fetched XML.
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)


                        Case "ClaimSubmitted"

                        Case "ClaimRejectedToCR"

                            ' CaseSubType "A" selects the plain portal call and any other value
                            ' the _ELPL call; the same split recurs in many branches below.
                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.GetClaim(pUser, pApplicationID)
                            Else
                                vClaimResponse = vClass.GetClaim_ELPL(pUser, pApplicationID)
                            End If
                            ' GetClaim's ReturnData has to be a non-null XmlDocument, otherwise
                            ' this line throws outside any Try and the exception leaves the method
                            ' before the case is saved. A missing ApplicationIDs node only makes
                            ' the attribute read below fail.
                            Dim vAppDataNode As XmlNode = CType(vClaimResponse.ReturnData, XmlDocument).SelectSingleNode("Data/ApplicationData/ApplicationIDs")
                            Dim vInsuredName As String = "Compensator"
                            Try
                                ' A missing node or InsurerName attribute throws here and is
                                ' swallowed, so the note names "Compensator" instead.
                                vInsuredName = vAppDataNode.Attributes("InsurerName").Value
                            Catch ex As Exception
                            End Try
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Claim rejected to CR by " & vInsuredName & Environment.NewLine)
                            Dim vTaskDB As New Task
                            ' Removes the case's special task of type "X"; the user ID passed is
                            ' the global gUser's, not pUser's.
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            ' Now is local time; the stamp reaches the stored case record only
                            ' when the case is saved below.
                            pCase.Portal_ClaimRejected = Now

                        Case "LiabilityDecision"
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)

                        Case "Article75Decision"
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)

                        ' Both liability-admitted phases share this branch; the phase ID is tested
                        ' again further down to choose the acknowledgement and the date stamp.
                        Case "LiabilityAdmitted", "LiabilityAdmittedChildClaim"
                            Dim vTxt As String = " Liability Admitted "
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & vTxt & Environment.NewLine)

                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.GetClaim(pUser, pApplicationID)
                            Else
                                vClaimResponse = vClass.GetClaim_ELPL(pUser, pApplicationID)
                            End If
                            Dim vResult As XmlDocument = CType(vClaimResponse.ReturnData, XmlDocument)
                            ' May be Nothing; each attribute read from it below sits in its own
                            ' Try, apart from the three claim-handler fields that share one.
                            Dim vDefInsData As XmlNode = vResult.SelectSingleNode("Data/InsurerResponse/ProvidedServices/DefendantsInsurer")
                            ' Defendant and insurer updates, and the liability acknowledgements
                            ' nested inside them, run only when the case has exactly one
                            ' defendant; with none or several, the branch goes straight to the
                            ' time limit and date stamps.
                            If pCase.Defendants.Count = 1 Then
                                Dim vDefPerData As XmlNode = vResult.SelectSingleNode("Data/InsurerResponse/DefendantDetails/PersonalDetails")
                                Dim vDOB As Date
                                Try
                                    ' The value must be a hyphenated four-digit year, two-digit
                                    ' month and two-digit day; any other format, or a missing node
                                    ' or attribute, throws and is swallowed, leaving vDOB at its
                                    ' default.
                                    vDOB = Date.ParseExact(vDefPerData.Attributes("DefendantsDOB").Value, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
                                Catch ex As Exception
                                End Try
                                ' For a Date, Nothing means the default value, so this test skips
                                ' the update when parsing failed.
                                If vDOB <> Nothing Then
                                    Dim vTP As New ThirdParty
                                    vTP.ID = pCase.Defendants(0).DefendantID
                                    ' The existing third party is loaded first so the update
                                    ' starts from its stored details, with only the date of birth
                                    ' replaced.
                                    vTP.GetDetails(gConn, pCase.ID)
                                    vTP.DateofBirth = vDOB
                                    vTP.Update(gConn, pUser.ID, pCase.ID)
                                End If

                                ' Starts empty so a missing ReferenceNumber is treated as blank
                                ' and skipped by the test below.
                                Dim vClaimRef As String = ""
                                Try
                                    vClaimRef = vDefInsData.Attributes("ReferenceNumber").Value
                                Catch ex As Exception
                                End Try
                                Dim vIns As New Insurance
                                vIns.PersonID = pCase.Defendants(0).DefendantID
                                ' Everything from the claim reference to the liability
                                ' acknowledgement happens only when ReadDefIns returns a positive
                                ' value; with no defendant insurance record found, the admission
                                ' is noted and stamped but not acknowledged here.
                                If vIns.ReadDefIns(gConn, pCase.ID) > 0 Then
                                    ' Nothing compares as an empty string here, so a blank or
                                    ' all-space reference from the portal leaves the stored
                                    ' reference as it is.
                                    If vClaimRef.Trim <> Nothing Then
                                        If vIns.ClaimRefNo <> vClaimRef Then
                                            ' The note is written before ClaimRefNo is
                                            ' overwritten, since it reports the old value.
                                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Defendant Insurer Claim Reference Updated from " & vIns.ClaimRefNo & " to " & vClaimRef & Environment.NewLine)
                                            vIns.ClaimRefNo = vClaimRef
                                        End If
                                    End If

                                    ' Every handler field starts as an empty string, so an address
                                    ' attribute absent from the portal response is written as
                                    ' blank onto the contact, replacing any stored value.
                                    Dim vClaimHandlerFirstName As String = ""
                                    Dim vClaimHandlerLastName As String = ""
                                    Dim vClaimHandlerTelephone As String = ""
                                    Dim vClaimHandlerEMail As String = ""
                                    Dim vClaimHandlerHouseName As String = ""
                                    Dim vClaimHandlerHouseNumber As String = ""
                                    Dim vClaimHandlerStreet1 As String = ""
                                    Dim vClaimHandlerStreet2 As String = ""
                                    Dim vClaimHandlerDistrict As String = ""
                                    Dim vClaimHandlerTown As String = ""
                                    Dim vClaimHandlerCounty As String = ""
                                    Dim vClaimHandlerCountry As String = ""
                                    Dim vClaimHandlerPostcode As String = ""
                                    ' These three attributes share one Try. If the DefendantsInsurer
                                    ' node or any of the three is missing, the claim handler is left
                                    ' as it is.
                                    Dim vHasClaimHandler As Boolean = False
                                    Try
                                        vClaimHandlerFirstName = vDefInsData.Attributes("ContactName").Value
                                        vClaimHandlerLastName = vDefInsData.Attributes("ContactSurname").Value
                                        vClaimHandlerTelephone = vDefInsData.Attributes("TelephoneNumber").Value
                                        ' Set only after all three reads succeed; it gates both
                                        ' matching an existing contact and creating a new one.
                                        vHasClaimHandler = True
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        vClaimHandlerEMail = vDefInsData.Attributes("EmailAddress").Value
                                    Catch ex As Exception
                                    End Try

                                    ' The null-conditional keeps this line from throwing when the
                                    ' insurer node is absent; the address reads below then each
                                    ' fail inside their Try and stay blank.
                                    Dim vAddressDetails As XmlNode = vDefInsData?.SelectSingleNode("Address")
                                    Try
                                        vClaimHandlerHouseNumber = vAddressDetails.Attributes("HouseNumber").Value
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        vClaimHandlerHouseName = vAddressDetails.Attributes("HouseName").Value
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        vClaimHandlerStreet1 = vAddressDetails.Attributes("Street1").Value
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        vClaimHandlerStreet2 = vAddressDetails.Attributes("Street2").Value
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        vClaimHandlerDistrict = vAddressDetails.Attributes("District").Value
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        ' The portal's City attribute is stored as the contact's
                                        ' Town.
                                        vClaimHandlerTown = vAddressDetails.Attributes("City").Value
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        vClaimHandlerCounty = vAddressDetails.Attributes("County").Value
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        vClaimHandlerCountry = vAddressDetails.Attributes("Country").Value
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        vClaimHandlerPostcode = vAddressDetails.Attributes("PostCode").Value
                                    Catch ex As Exception
                                    End Try

                                    ' Records whether the loop below found and updated an existing
                                    ' contact, which decides whether a new one is created after
                                    ' it.
                                    Dim vCHSet As Boolean = False
                                    Dim vOrg As New SOLMELIN.Org
                                    vOrg.ID = vIns.InsuranceCompanyID
                                    ' Searches the insurer organisation's contacts for one whose
                                    ' surname and forename both equal the portal's and whose ID is
                                    ' not blank; the first such contact wins. With
                                    ' vHasClaimHandler False, no contact can match.
                                    For Each vCP As BasicPersonDetails In vOrg.GetOrgContacts(gConn)
                                        If vHasClaimHandler And vCP.Surname = vClaimHandlerLastName And
                                           vCP.Forename = vClaimHandlerFirstName And
                                           vCP.ID.Trim <> "" Then
                                            ' The matched contact becomes the insurance record's
                                            ' claim handler; that change is stored by vIns.Update
                                            ' after the loop.
                                            vIns.ClaimHandler = vCP.ID
                                            Dim vCHDetails As New ThirdParty
                                            vCHDetails.ID = vCP.ID
                                            ' Loads the contact's stored details so that only
                                            ' phone, email and address are replaced before saving.
                                            vCHDetails.GetDetails(gConn, pCase.ID)

                                            vCHDetails.WorkPhone = vClaimHandlerTelephone
                                            vCHDetails.EmailAddress = vClaimHandlerEMail

                                            ' HouseID joins name and number with a space:
                                            ' HouseName "Lodge" and HouseNumber "4" give "Lodge
                                            ' 4". With only a name, the result keeps a trailing
                                            ' space.
                                            If vClaimHandlerHouseName.Trim <> "" Then
                                                vCHDetails.HouseID = vClaimHandlerHouseName & " "
                                            End If
                                            If vClaimHandlerHouseNumber.Trim <> "" Then
                                                vCHDetails.HouseID &= vClaimHandlerHouseNumber
                                            End If
                                            vCHDetails.Street1 = vClaimHandlerStreet1
                                            vCHDetails.Street2 = vClaimHandlerStreet2
                                            vCHDetails.District = vClaimHandlerDistrict
                                            vCHDetails.Town = vClaimHandlerTown
                                            vCHDetails.County = vClaimHandlerCounty
                                            vCHDetails.Country = vClaimHandlerCountry
                                            vCHDetails.Postcode = vClaimHandlerPostcode

                                            ' Saves the updated contact straight away, before the
                                            ' insurance record is saved.
                                            vCHDetails.Update(gConn, pUser.ID, pCase.ID)


                                            vCHSet = True
                                            ' Stops at the first match, so a second contact with
                                            ' the same names is never updated.
                                            Exit For
                                        End If
                                    Next
                                    ' A new contact is created only when the portal supplied the
                                    ' handler's names and phone but no existing insurer contact
                                    ' matched.
                                    If vHasClaimHandler And vCHSet = False Then
                                        Dim vCH As New ThirdParty
                                        ' Built from the same portal values as the matched path,
                                        ' with type "Contact" and a one-space title.
                                        vCH.TypeOfPerson = "Contact"
                                        vCH.Title = " "
                                        vCH.Forename = vClaimHandlerFirstName
                                        vCH.Surname = vClaimHandlerLastName

                                        vCH.WorkPhone = vClaimHandlerTelephone
                                        vCH.EmailAddress = vClaimHandlerEMail

                                        If vClaimHandlerHouseName.Trim <> "" Then
                                            vCH.HouseID = vClaimHandlerHouseName & " "
                                        End If
                                        If vClaimHandlerHouseNumber.Trim <> "" Then
                                            vCH.HouseID &= vClaimHandlerHouseNumber
                                        End If
                                        vCH.Street1 = vClaimHandlerStreet1
                                        vCH.Street2 = vClaimHandlerStreet2
                                        vCH.District = vClaimHandlerDistrict
                                        vCH.Town = vClaimHandlerTown
                                        vCH.County = vClaimHandlerCounty
                                        vCH.Country = vClaimHandlerCountry
                                        vCH.Postcode = vClaimHandlerPostcode

                                        ' vCH.ID is read only after Add has run, and is used both
                                        ' as the claim handler and for the organisation link.
                                        vCH.Add(gConn, pUser.ID, pCase.ID)

                                        vIns.ClaimHandler = vCH.ID
                                        ' Links the new contact to vIns.InsuranceCompanyID, the
                                        ' same organisation whose contacts the loop above
                                        ' searched.
                                        vOrg.AddOrgContact(gConn, vIns.InsuranceCompanyID, vIns.ClaimHandler)
                                    End If
                                    ' The insurance record is saved once, whether the handler was
                                    ' matched, newly created or left as it was. This save also stores
                                    ' any claim reference change made above.
                                    vIns.Update(gConn, "Defendant", pUser.ID, pCase.ID)

                                    ' The child-claim phase is acknowledged with no version check;
                                    ' plain LiabilityAdmitted is acknowledged only above the
                                    ' release 2 threshold.
                                    If pphaseCacheId = "LiabilityAdmittedChildClaim" Then
                                        Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                        If pCase.CaseSubType = "A" Then
                                            ' Receives the case with the new status already
                                            ' stamped; Status and AlternativeID are stamped again
                                            ' after the call so the case ends on the incoming
                                            ' phase whatever the call does to them.
                                            vClaimResponse = vClass.AcknowledgeLiabilityAdmittedForChild(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                        Else
                                            vClaimResponse = vClass.AcknowledgeLiabilityAdmittedForChild_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                        End If
                                        res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                        pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                        pCase.Status = pphaseCacheId

                                    ElseIf pphaseCacheId = "LiabilityAdmitted" Then

                                        ' Compares the incoming process version, stamped above,
                                        ' with a per-subtype global threshold using strict
                                        ' greater-than: with a threshold of 2, a case at 2.5 is
                                        ' acknowledged and a case at exactly 2 is not.
                                        If (pCase.CaseSubType = "A" And pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or
                                           (pCase.CaseSubType <> "A" And pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then
                                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                            If pCase.CaseSubType = "A" Then
                                                vClaimResponse = vClass.AcknowledgeLiabilityAdmitted(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                            Else
                                                vClaimResponse = vClass.AcknowledgeLiabilityAdmitted_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                            End If
                                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                            pCase.Status = pphaseCacheId
                                        End If
                                    End If
                                End If
                            End If

                            ' Runs for every defendant count and passes the fetched claim XML to
                            ' GetRapidTimeOut.
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, vResult)
                            vDocName = "InsurerResponse.pdf"


                            ' The child-claim phase gets its own portal stamp; both phases set
                            ' LiabilityAdmit.
                            If pphaseCacheId = "LiabilityAdmittedChildClaim" Then
                                pCase.Portal_LiabilityChildClaim = Now
                            Else
                                pCase.Portal_LiabilityAdmitted = Now
                            End If
                            pCase.LiabilityAdmit = Now


                        ' Repeats the single-defendant date-of-birth update of the admitted
                        ' branch, notes the rejection reasons, acknowledges the denial and takes
                        ' the case out of the portal process.
                        Case "LiabilityRejected"
                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.GetClaim(pUser, pApplicationID)
                            Else
                                vClaimResponse = vClass.GetClaim_ELPL(pUser, pApplicationID)
                            End If
                            Dim vResult As XmlDocument = CType(vClaimResponse.ReturnData, XmlDocument)

                            ' May be Nothing; the reasons read below then fails inside its Try and
                            ' the note carries an empty Comments line.
                            Dim vLiabCausationData As XmlNode = vResult.SelectSingleNode("Data/InsurerResponse/LiabilityCausation")

                            If pCase.Defendants.Count = 1 Then
                                Dim vDefPerData As XmlNode = vResult.SelectSingleNode("Data/InsurerResponse/DefendantDetails/PersonalDetails")
                                Dim vDOB As Date
                                Try
                                    vDOB = Date.ParseExact(vDefPerData.Attributes("DefendantsDOB").Value, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
                                Catch ex As Exception
                                End Try
                                If vDOB <> Nothing Then
                                    Dim vTP As New ThirdParty
                                    vTP.ID = pCase.Defendants(0).DefendantID
                                    vTP.GetDetails(gConn, pCase.ID)
                                    vTP.DateofBirth = vDOB
                                    vTP.Update(gConn, pUser.ID, pCase.ID)
                                End If
                            End If

                            Dim vUnadmittedLiabilityReasons As String = ""
                            Try
                                vUnadmittedLiabilityReasons = vLiabCausationData.Attributes("UnadmittedLiabilityReasons").Value
                            Catch ex As Exception
                            End Try

                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Liability Rejected " & Environment.NewLine & "Comments : " & vUnadmittedLiabilityReasons & Environment.NewLine)


                            vDocName = "InsurerResponse.pdf"

                            ' Stamped before the acknowledgement, which receives the case, and
                            ' again after it.
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId

                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.AcknowledgeDeniedLiability(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            Else
                                vClaimResponse = vClass.AcknowledgeDeniedLiability_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            End If
                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId
                            ' Sets ProcessInd to "E" and removes the "X" special task, the same
                            ' pair of steps the other ending branches take.
                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_LiabilityRejected = Now

                        ' No CaseSubType split here: the same acknowledgement call is made for
                        ' every subtype.
                        Case "LiabilityAdmittedWithNegligence"
                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            vClaimResponse = vClass.AcknowledgeLiabilityAdmittedWithNeg(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId
                            ' The time limit does not come from GetRapidTimeOut: counting starts
                            ' one calendar day after now and AddWorkingDays adds 10 working days
                            ' to that.
                            pCase.raPIDTimeLimit = AddWorkingDays(Now.AddDays(1), 10)

                            ' The note text is the phase ID itself.
                            Dim vTxt As String = " " & pphaseCacheId
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & vTxt & Environment.NewLine)

                            pCase.Portal_LiabilityAdmittedWithNeg = Now
                            pCase.LiabilityAdmit = Now

                        ' The case leaves the portal process with a note whether or not the
                        ' version gate below lets the acknowledgement through.
                        Case "LiabilityDecisionTimeout"
                            pCase.ProcessInd = "E"
                            Dim Dcomment As String = " Stage 1 Liability Decision Time Limit Reached. Claim taken out of the Claims Portal Process"
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId

                            ' Uses the release 1 thresholds, unlike the release 2 gates elsewhere;
                            ' versions at or below them are noted and ended without a portal call.
                            If (pCase.CaseSubType = "A" And pCase.ProcessVersion > gRapidRelease_1_ProcessVersion) Or
                               (pCase.CaseSubType <> "A" And pCase.ProcessVersion > gRapidRelease_1_ProcessVersion_ELPL) Then
                                Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                If pCase.CaseSubType = "A" Then
                                    vClaimResponse = vClass.AcknowledgeLiabilityDecisionTimeout(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                Else
                                    vClaimResponse = vClass.AcknowledgeLiabilityDecisionTimeout_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                End If
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId
                            End If
                            ' ProcessInd is set again after the gated call, so it ends as "E"
                            ' whatever the call did to it.
                            pCase.ProcessInd = "E"
                            Dim vTaskDB2 As New Task
                            vTaskDB2.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_LiabilityDecisionTimeout = Now

                        ' Unlike the silent defaults in other branches, a missing FraudComment is
                        ' reported below; processing still continues with an empty comment.
                        Case "FraudStated"
                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.GetClaim(pUser, pApplicationID)
                            Else
                                vClaimResponse = vClass.GetClaim_ELPL(pUser, pApplicationID)
                            End If
                            Dim vResult As XmlDocument = CType(vClaimResponse.ReturnData, XmlDocument)
                            Dim vFraudDetails As XmlNode = vResult.SelectSingleNode("Data/ApplicationData/FraudStated")

                            Dim vComment As String = ""
                            Try
                                vComment = vFraudDetails.Attributes("FraudComment").Value
                            Catch ex As Exception
                                ' The error message and stack trace go into the status text the
                                ' caller receives through ptxtStatus.
                                ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                ' Hands the exception, a message naming the phase and application
                                ' ID, the "BatchUser" name, application details and the mail
                                ' settings to the error handler, then falls through to the note.
                                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Case Status: " & pphaseCacheId & "Missing Attribute FraudComment  " & pApplicationID, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing,
                                            gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                            End Try

                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Fraud Stated: " & vComment & Environment.NewLine)

                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.AcknowledgeFraudStated(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            Else
                                vClaimResponse = vClass.AcknowledgeFraudStated_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            End If

                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId
                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_FraudStated = Now

                        ' Ends the portal process without a note or acknowledgement; only the
                        ' end-of-claim stamp is set.
                        Case "FraudStatedEnd"
                            pCase.ProcessInd = "E"
                            Dim vTaskDB2 As New Task
                            vTaskDB2.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_EndOfClaim = Now

                        ' Stage 1 completion is noted, the case leaves the portal process and the
                        ' "X" special task is removed.
                        Case "Stage1Complete"
                            Dim txt As String = " Stage 1 Complete. Claim taken out of the Claims Portal Process"
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & txt & Environment.NewLine)

                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_S1_Complete = Now

                        ' The Stage 2 start stamp is set for every version; new interim pack
                        ' creation is gated by the release 2 thresholds.
                        Case "StartOfStage21"
                            pCase.Portal_S2_Start = Now

                            If (pCase.CaseSubType = "A" And pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or
                           (pCase.CaseSubType <> "A" And pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then

                                If pCase.CaseSubType = "A" Then
                                    vClaimResponse = vClass.GetClaim(pUser, pApplicationID)
                                Else
                                    vClaimResponse = vClass.GetClaim_ELPL(pUser, pApplicationID)
                                End If
                                Dim vResult As XmlDocument = CType(vClaimResponse.ReturnData, XmlDocument)
                                Dim vPackId As Integer = 0
                                Try
                                    ' Reads the number of the first interim pack in the claim; a
                                    ' missing node, missing attribute or non-numeric value leaves
                                    ' vPackId at 0.
                                    vPackId = CInt(vResult.SelectSingleNode("Data/InterimSettlementPackList/InterimSettlementPack[1]").Attributes("InterimPaymentNumber").Value)
                                Catch ex As Exception
                                End Try
                                Dim vDateRequested As Date
                                Try
                                    ' Takes the date of the last interim payment request in that
                                    ' first pack; if none parses, vDateRequested stays at the
                                    ' default Date and no pack is created.
                                    vDateRequested = Date.ParseExact(vResult.SelectSingleNode("Data/InterimSettlementPackList/InterimSettlementPack[1]/InterimPayment/ClaimantRequestForInterimPayment[last()]").Attributes("DateOfRequest").Value, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
                                Catch ex As Exception
                                End Try
                                If vDateRequested <> Nothing Then
                                    ' A new pack is made only when the portal's pack number equals
                                    ' the case's latest pack ID. For example, with
                                    ' LatestInterimPackID 2 and portal number 2, pack 3 is created
                                    ' and becomes the latest; a rerun with the portal still at 2
                                    ' then finds 3 and creates nothing. If vPackId fell back to 0,
                                    ' a case whose latest pack ID is 0 gets pack 1.
                                    If vPackId = pCase.LatestInterimPackID Then
                                        'Create a new pack
                                        Dim vPack As New InterimSettlementPack
                                        vPack.CaseID = pCase.ID
                                        vPack.PackID = vPackId + 1
                                        ' The pack row is saved here at once, while the case's
                                        ' pack list and LatestInterimPackID change only in memory
                                        ' until the case is saved below.
                                        vPack.Update(gConn, pUser)

                                        Dim vSettlementPackInfo As New SettlementPackInfo
                                        vSettlementPackInfo.PackID = vPack.PackID
                                        pCase.InterimSettlementPacksInfo.Add(vSettlementPackInfo)
                                        pCase.LatestInterimPackID = vSettlementPackInfo.PackID
                                    End If
                                End If
                            End If

                        Case "InterimSettlementPackForm"

                        ' Mirrors the fraud branch: a missing rejection comment is reported but
                        ' does not stop the note and the acknowledgement.
                        Case "InterimSettlementPackRejected"
                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.GetClaim(pUser, pApplicationID)
                            Else
                                vClaimResponse = vClass.GetClaim_ELPL(pUser, pApplicationID)
                            End If
                            Dim vResult As XmlDocument = CType(vClaimResponse.ReturnData, XmlDocument)
                            Dim vData As XmlNode = vResult.SelectSingleNode("Data/ApplicationData/InterimPackRejected")

                            Dim vInterimDeclineComment As String = ""
                            Try
                                vInterimDeclineComment = vData.Attributes("InterimPackRejectionComment").Value
                            Catch ex As Exception
                                ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Case Status: " & pphaseCacheId & "Missing Attribute InterimPackRejectionComment  " & pApplicationID, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing,
                                            gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                            End Try
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Interim Pack Rejected : " & vInterimDeclineComment & Environment.NewLine)

                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.AcknowledgeRejectedInterimSettlementPack(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            Else
                                vClaimResponse = vClass.AcknowledgeRejectedInterimSettlementPack_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            End If
                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId
                            pCase.Portal_InterimPaymentRequestRejected = Now
                            vDocName = "InterimSettlementPack.pdf"

                        Case "InterimPaymentDecision"
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)

                        Case "InterimPaymentDecisionTimeout"

                        Case "AcceptanceOfPartialInterimPayment"
                            ' ProcessInterimSettlementPack receives the note text for a partial
                            ' offer, and the interim pack document is requested at the end.
                            Call ProcessInterimSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Partial Interim Offer Received")
                            vDocName = "InterimSettlementPack.pdf"

                        Case "DecisionForPartialInterimPayment"

                        Case "WaitingForInterimPayment" 'i.e. Accepting liability

                            ' Processes the interim pack with the full-offer note text, names the
                            ' interim pack document and then refreshes the time limit.
                            Call ProcessInterimSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Interim offer Received")
                            vDocName = "InterimSettlementPack.pdf"

                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)
                        Case "Stage21Complete"
                            pCase.Portal_S2_1_Complete = Now

                        Case "Stage2SettlementPackForm"

                        Case "Stage2SettlementPackDecision"
                            ' Set only while still at the default Date, so the first time this
                            ' phase is seen keeps its timestamp on later runs.
                            If pCase.InterimPaymentDateRequested = Nothing Then
                                pCase.InterimPaymentDateRequested = Now
                            End If

                        Case "Stage2SettlementPackDecisionTimeout"
                            ' Status and AlternativeID are set first. If any later step throws,
                            ' the exception is rethrown below, so the case is not saved and a
                            ' later run retries.
                            Try
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                If pCase.CaseSubType = "A" Then
                                    vClaimResponse = vClass.AcknowledgeStage2SPFDecisionTimeout(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                Else
                                    vClaimResponse = vClass.AcknowledgeStage2SPFDecisionTimeout_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                End If
                                Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId
                                ' After the timeout is acknowledged, the case leaves the portal
                                ' process, gets a note and receives both the timeout and
                                ' end-of-claim stamps.
                                pCase.ProcessInd = "E"
                                Dim vTaskDB As New Task
                                vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                                Dim Dcomment As String = " Stage 2 Settlement Pack Decision Time Limit Reached. Claim Portal Process Ended"
                                pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)
                                pCase.Portal_S2_DecisionTimeout = Now
                                pCase.Portal_EndOfClaim = Now
                            Catch ex As Exception
                                Throw
                            End Try

                        Case "Stage2SettlementPackRepudiation"
                            ' ProcessSettlementPack runs first with the repudiation note and the
                            ' "Stage2SettlementPack" pack name; only then are the status values
                            ' stamped and the repudiation acknowledged.
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Repudiated. Claim Portal Process Ended", "Stage2SettlementPack")
                            vDocName = "SettlementPack.pdf"
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId

                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.AcknowledgeStage2SPFRepudiation(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            Else
                                vClaimResponse = vClass.AcknowledgeStage2SPFRepudiation_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            End If
                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId
                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_S2_Repudiated = Now
                            pCase.Portal_EndOfClaim = Now

                        Case "Stage2SettlementPackConfirmation"
                            ' Same order as the repudiation branch, ending with the confirmation
                            ' stamp.
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Confirmed", "Stage2SettlementPack")
                            vDocName = "SettlementPack.pdf"
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId

                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.AcknowledgeStage2SPFConfirmation(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            Else
                                vClaimResponse = vClass.AcknowledgeStage2SPFConfirmation_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            End If
                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId

                            If pphaseCacheId = "Stage2SettlementPackConfirmationEnd" Then
                                pCase.ProcessInd = "E"
                                Dim vTaskDB2 As New Task
                                vTaskDB2.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                Dim Dcomment As String = "Claims Portal Process Ended"
                                pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)
                                pCase.Portal_EndOfClaim = Now
                                Call AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")
                            End If
                            pCase.Portal_S2_Confirmed = Now

                        Case "Stage2SettlementPackCounterOffer"

                        ' The counter offer used is the last defendant response in the Stage 2
                        ' agreement data.
                        Case "Stage2SettlementPackCounterOfferByCM"
                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.GetClaim(pUser, pApplicationID)
                            Else
                                vClaimResponse = vClass.GetClaim_ELPL(pUser, pApplicationID)
                            End If

                            Dim vResult As XmlDocument = CType(vClaimResponse.ReturnData, XmlDocument)
                            Dim vStage2CounterOffer As XmlNode = vResult.SelectSingleNode("Data/Stage2SettlementPack/AgreementData/DefendantResponsesToClaimantReplies[last()]")
                            Dim vNetClaimedSum As String = ""
                            ' This read and the GrossAmount read below sit outside any Try, so a
                            ' response lacking that node or either attribute throws and the method
                            ' exits without saving the case.
                            vNetClaimedSum = vStage2CounterOffer.Attributes("AgreedAmount").Value

                            Dim vComments As String = ""
                            Try
                                vComments = vStage2CounterOffer.Attributes("Comments").Value
                            Catch ex As Exception
                                vComments = ""
                            End Try

                            Dim vNetAgreedSum As String = ""
                            vNetAgreedSum = vStage2CounterOffer.Attributes("GrossAmount").Value


                            ' The "Net Amount" in the note is the AgreedAmount attribute held in
                            ' vNetClaimedSum.
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Stage 2 Counter Offer Sent. Net Amount: " & vNetClaimedSum & Environment.NewLine & "Comments : " & vComments & Environment.NewLine)
                            vDocName = "SettlementPack.pdf"
                            ' This branch passes the fetched claim XML to GetRapidTimeOut.
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, vResult)

                        Case "Stage2SettlementPackCounterOfferDecision"
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Counter Offer Received", "Stage2SettlementPack")
                            vDocName = "SettlementPack.pdf"
                            ' Set only on the first counter offer; later counter offers keep the
                            ' original stamp.
                            If pCase.Portal_S2_FirstCounterOfferReceived = Nothing Then
                                pCase.Portal_S2_FirstCounterOfferReceived = Now
                            End If
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)
                        Case "Stage2SettlementPackAgreementDecision"
                            ' Handled as a counter offer received: same note text, document,
                            ' first-offer stamp and time limit as the branch above.
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Counter Offer Received", "Stage2SettlementPack")
                            vDocName = "SettlementPack.pdf"
                            If pCase.Portal_S2_FirstCounterOfferReceived = Nothing Then
                                pCase.Portal_S2_FirstCounterOfferReceived = Now
                            End If
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)

                        ' The insurer's agreement ends the portal process with no acknowledgement
                        ' call and no removal of the "X" task.
                        Case "Stage2SettlementPackAgreed"
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Agreed by Insurer. Claims Portal Process Ended", "Stage2SettlementPack")
                            vDocName = "SettlementPack.pdf"
                            pCase.ProcessInd = "E"
                            pCase.Portal_S2_SettlementPackAgreed = Now
                            pCase.Portal_EndOfClaim = Now

                        Case "Stage2SettlementPackAgreedCR" ' Call handler claim handled
                            ' Any failure in this block is rethrown, so the case is not saved and a
                            ' later run retries.
                            Try
                                ' The pack is processed before the status is stamped and the
                                ' agreement acknowledged.
                                Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Agreed by Insurer", "Stage2SettlementPack")
                                vDocName = "SettlementPack.pdf"
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                If pCase.CaseSubType = "A" Then
                                    vClaimResponse = vClass.AcknowledgeStage2SPFAgreed(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                Else
                                    vClaimResponse = vClass.AcknowledgeStage2SPFAgreed_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                End If
                                Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                ' Sets the agreement stamp after the acknowledgement.
                                pCase.Portal_S2_SettlementPackAgreed = Now

                                If pphaseCacheId = "Stage2SettlementPackAgreedEnd" Then
                                    pCase.ProcessInd = "E"
                                    Dim vTaskDB As New Task
                                    vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                    Dim Dcomment As String = "Claims Portal Process Ended"
                                    pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)
                                    pCase.Portal_EndOfClaim = Now
                                    Call AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")
                                End If
                            Catch ex As Exception
                                Throw
                            End Try
                        Case "Stage2SettlementPackNotAgreedCR" ' Call handler claim handled
                            ' As in the other Try blocks here, a failure is rethrown and the case
                            ' is not saved.
                            Try
                                ' Same order as the agreed branch, ending with the confirmation
                                ' stamp rather than an agreement stamp.
                                Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Not Agreed by Insurer", "Stage2SettlementPack")
                                vDocName = "SettlementPack.pdf"
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                If pCase.CaseSubType = "A" Then
                                    vClaimResponse = vClass.AcknowledgeStage2SPFNotAgreed(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                Else
                                    vClaimResponse = vClass.AcknowledgeStage2SPFNotAgreed_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                End If
                                Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                If pphaseCacheId = "Stage2SettlementPackConfirmationEnd" Then
                                    pCase.ProcessInd = "E"
                                    Dim vTaskDB2 As New Task
                                    vTaskDB2.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                    Dim Dcomment As String = "Claims Portal Process Ended"
                                    pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)
                                    pCase.Portal_EndOfClaim = Now
                                End If
                                pCase.Portal_S2_Confirmed = Now
                            Catch ex As Exception
                                Throw
                            End Try
                        Case "Stage2SettlementPackAllDamagesAgreed"
                            ' Status is set before the portal call; if the call, or
                            ' ProcessSettlementPack after it, throws, the case is not saved.
                            Try
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                ' No CaseSubType split: this acknowledgement is made for every
                                ' subtype, and it comes before ProcessSettlementPack, the reverse
                                ' of the Stage 2 agreed branches.
                                vClaimResponse = vClass.AcknowledgeAdditionalDamagesAgreement(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                pCase.Portal_S2SPAdditionalAllDamagesAgreed = Now

                                ' Uses the "Stage2AdditionalDamagesPack" pack name and the
                                ' additional damages document.
                                Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack All Damages Agreed", "Stage2AdditionalDamagesPack")
                                vDocName = "Stage 2 Additional Damages.pdf"

                                If pphaseCacheId = "Stage2SettlementPackAllDamagesAgreedEnd" Then
                                    pCase.ProcessInd = "E"
                                    Dim vTaskDB As New Task
                                    vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                    Dim Dcomment As String = "Claims Portal Process Ended"
                                    pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)
                                    pCase.Portal_EndOfClaim = Now
                                    Call AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")
                                End If
                            Catch ex As Exception
                                Throw
                            End Try
                        Case "Stage2SettlementPackAllDamagesAgreedCR"
                            ' As above, a failure here is rethrown and the case is not saved.
                            Try
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                ' Same steps as the branch above, with AcknowledgeAllDamagesAgreed
                                ' in place of AcknowledgeAdditionalDamagesAgreement.
                                vClaimResponse = vClass.AcknowledgeAllDamagesAgreed(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId

                                pCase.Portal_S2SPAdditionalAllDamagesAgreed = Now

                                Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack All Damages Agreed", "Stage2AdditionalDamagesPack")
                                vDocName = "Stage 2 Additional Damages.pdf"

                                If pphaseCacheId = "Stage2SettlementPackAllDamagesAgreedEnd" Then
                                    pCase.ProcessInd = "E"
                                    Dim vTaskDB As New Task
                                    vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                    Dim Dcomment As String = "Claims Portal Process Ended"
                                    pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)
                                    pCase.Portal_EndOfClaim = Now
                                    Call AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")
                                End If
                            Catch ex As Exception
                                Throw
                            End Try


                        Case "Stage2SettlementPackAdditionalDamagesDecisionCR"
                            ' Only processes the additional damages pack and names its document;
                            ' no status values are restamped and no acknowledgement is sent.
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Additional Damages Counter Offer Received", "Stage2AdditionalDamagesPack")
                            vDocName = "Stage 2 Additional Damages.pdf"

                        Case "Stage2SettlementPackAdditionalDamagesTimeout"
                            ' Acknowledges the timeout for every subtype, then stamps the status
                            ' values, the timeout date and a note.
                            vClaimResponse = vClass.AcknowledgeAdditionalDamagesDecisionTimeout(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId

                            pCase.Portal_S2SPAdditionalDamagesTimeout = Now
                            Dim Dcomment As String = "Stage 2 Settlement Pack Additional Damages Timeout."
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)

                            If pphaseCacheId = "Stage2SettlementPackAdditionalDamagesNotAgreedCR" Then
                                vClaimResponse = vClass.AcknowledgeAdditionalDamagesAgreement(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId
                                pCase.ProcessInd = "E"
                                Dim vTaskDB As New Task
                                vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                Dcomment = "Stage 2 Settlement Pack Partially agreed. Claims Portal Process Ended"
                                pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & Dcomment & Environment.NewLine)
                                pCase.Portal_EndOfClaim = Now
                            ElseIf pphaseCacheId = "Stage2SettlementPackNoDamagesAgreedCR" Then
                                vClaimResponse = vClass.AcknowledgeAdditionalDamagesAgreement(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId
                            End If


                        Case "Stage2SettlementPackPartiallyAgreedEnd"
                            ' Ends the portal process after processing the additional damages pack
                            ' and queues a portal costs task due 14 days from now, with the same
                            ' arguments as the other costs tasks here.
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Partially agreed. Claims Portal Process Ended", "Stage2AdditionalDamagesPack")
                            vDocName = "Stage 2 Additional Damages.pdf"
                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_EndOfClaim = Now
                            Call AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")

                        Case "Stage2SettlementPackAllDamagesAgreedEnd"
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack All Damages agreed. Claims Portal Process Ended", "Stage2AdditionalDamagesPack")
                            vDocName = "Stage 2 Additional Damages.pdf"
                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_S2SPAdditionalAllDamagesAgreed = Now
                            pCase.Portal_EndOfClaim = Now
                            Call AddPortalCostsDueTask(pCase, "Batch", Now.AddDays(14), "2")

                        ' Unlike the two end branches above, no portal costs task is added here.
                        Case "Stage2SettlementPackAgreedEnd"
                            Call ProcessSettlementPack(ptxtStatus, pUser, pCase, pApplicationID, "Stage 2 Settlement Pack Agreed by Insurer. Claims Portal Process Ended", "Stage2SettlementPack")
                            vDocName = "SettlementPack.pdf"
                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_EndOfClaim = Now

                        Case "EndOfStage2"
                            ' The court proceedings pack is processed before the response is
                            ' acknowledged; the case then leaves the portal process.
                            Call ProcessCourtProceedingsPack(ptxtStatus, pUser, pCase, pApplicationID, "Court Proceedings Pack Response Received. Claims Portal Process Ended")
                            vDocName = "CourtProceedingsPackRequest.pdf"
                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.AcknowledgeCPPFResponse(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            Else
                                vClaimResponse = vClass.AcknowledgeCPPFResponse_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                            End If
                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                            pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                            pCase.Status = pphaseCacheId
                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                            pCase.Portal_EndOfClaim = Now

                        Case "CourtProceedingsPackForm"

                        Case "CourtProceedingsPackFormResponse"

                        ' Only an exit read through ExitCM is acknowledged and ends the process
                        ' here. When ExitCM has no readable ExitComment, isCM stays False and the
                        ' ExitCR comment is read instead, so such an exit gets only the status
                        ' stamped above.
                        Case "ExitProcess"
                            Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                            If pCase.CaseSubType = "A" Then
                                vClaimResponse = vClass.GetClaim(pUser, pApplicationID)
                            Else
                                vClaimResponse = vClass.GetClaim_ELPL(pUser, pApplicationID)
                            End If
                            Dim isCM As Boolean = False
                            Dim vResult As XmlDocument = CType(vClaimResponse.ReturnData, XmlDocument)
                            Dim vExitProcessCM As XmlNode = vResult.SelectSingleNode("Data/ApplicationData/ExitProcess/ExitCM")
                            Dim vExitComment = ""
                            Try
                                vExitComment = vExitProcessCM.Attributes("ExitComment").Value
                                isCM = True
                            Catch ex As Exception
                            End Try
                            ' An ExitCM node with an empty ExitComment still sets isCM, so ExitCR
                            ' is tried too: a comment found there clears isCM, and if that read
                            ' also fails the exit is acknowledged with an empty reason.
                            If vExitComment = "" Then
                                Dim vExitProcessCR As XmlNode = vResult.SelectSingleNode("Data/ApplicationData/ExitProcess/ExitCR")
                                Try
                                    vExitComment = vExitProcessCR.Attributes("ExitComment").Value
                                    isCM = False
                                Catch ex As Exception

                                End Try
                            End If
                            If isCM Then
                                Dim vAppDataNode As XmlNode = vResult.SelectSingleNode("Data/ApplicationData/ApplicationIDs")
                                ' Falls back to "Compensator" when the insurer name cannot be
                                ' read, as in the rejected-to-CR branch.
                                Dim vInsuredName As String = "Compensator"
                                Try
                                    vInsuredName = vAppDataNode.Attributes("InsurerName").Value
                                Catch ex As Exception
                                End Try
                                pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Case taken out of the Claims Portal Process by " & vInsuredName & Environment.NewLine & "Reason:" & vExitComment & Environment.NewLine)

                                If pCase.CaseSubType = "A" Then
                                    vClaimResponse = vClass.AcknowledgeExitProcess(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                Else
                                    vClaimResponse = vClass.AcknowledgeExitProcess_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                End If
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId
                                pCase.ProcessInd = "E"
                                Dim vTaskDB As New Task
                                vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)
                                pCase.Portal_ExitProcessCOMP = Now
                            End If

                        Case "ExitProcessEnd"
                            ' The note reports pCase.Status, which already holds the incoming
                            ' phase.
                            Dim txt As String = " Status updated to " & pCase.Status
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & txt & Environment.NewLine)

                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                        Case "AcknowledgeRejectedClaim"
                            ' Below the release 3 thresholds no portal call is made, but the note,
                            ' ProcessInd "E" and task removal below still happen.
                            If (pCase.CaseSubType = "A" And pCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or
                                       (pCase.CaseSubType <> "A" And pCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL) Then
                                If pCase.CaseSubType = "A" Then
                                    ' gAutoExitRejectedClaims chooses between exiting the rejected
                                    ' claim on the portal, which also sets ProcessInd at once, and
                                    ' only acknowledging it.
                                    If gAutoExitRejectedClaims Then
                                        vClaimResponse = vClass.ExitRejectedClaim(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                        pCase.ProcessInd = "E"
                                    Else
                                        vClaimResponse = vClass.AcknowledgeRejectedClaim(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                    End If
                                Else
                                    If gAutoExitRejectedClaims Then
                                        vClaimResponse = vClass.ExitRejectedClaim_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                        pCase.ProcessInd = "E"
                                    Else
                                        vClaimResponse = vClass.AcknowledgeRejectedClaim_ELPL(pUser, pCase, pApplicationID, pphaseCacheId, pactivityEngineGuid)
                                    End If
                                End If
                                Dim res As cManagerCommon.PIPWSWebReference.claimInfo
                                res = CType(vClaimResponse.ReturnData, cManagerCommon.PIPWSWebReference.claimInfo)
                                pCase.AlternativeID = pApplicationID & "::" & pactivityEngineGuid.ToUpper()
                                pCase.Status = pphaseCacheId
                            End If
                            Dim txt As String = " Status updated to " & pCase.Status
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & txt & Environment.NewLine)

                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                        Case "ExitRejectedClaim"
                            Dim txt As String = " Status updated to " & pCase.Status
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & txt & Environment.NewLine)

                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                        Case "ClaimRejectedEnd"
                            Dim txt As String = " Status updated to " & pCase.Status
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & txt & Environment.NewLine)

                            pCase.ProcessInd = "E"
                            Dim vTaskDB As New Task
                            vTaskDB.DeleteSpecialTaskForCase(gConn, "X", pCase.ID, gUser.ID)

                        Case "StartS2SPAdditionalDamages"
                            Dim txt As String = " Status updated to " & pCase.Status
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & txt & Environment.NewLine)
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)

                        Case Else
                            ' pCase.Status was already overwritten with the incoming ID, so the
                            ' note names the unrecognised phase; the time limit is still
                            ' recalculated.
                            Dim txt As String = " Unknown Status (" & pCase.Status & ") Received"
                            pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " & txt & Environment.NewLine)
                            pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, Nothing)
                    End Select
                End If
                ' The case record is saved, as user ID "BATCH", only when pUpdateCase is True; the
                ' billing, notes, contacts, insurance, packs and task removals above were sent
                ' through gConn whatever this flag is, and the in-memory changes are returned
                ' either way.
                If pUpdateCase = True Then
                    Dim usrTemp As New User
                    usrTemp.ID = "BATCH"
                    pCase.Update(gConn, usrTemp)
                End If
            End If
        End If
        ' Called on every path that reaches here, including unchanged cases and ID 0, with
        ' vDocName Nothing unless a branch set it.
        Call CheckAndDownloadDocuments(ptxtStatus, pCase, pClaim, pApplicationID, vDocName, pUser)
        ' Returns the same object the caller passed in.
        Return pCase
    End Function

End Class
