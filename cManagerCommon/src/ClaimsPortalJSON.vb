' Assembles the Claims Portal claim document from the case data held in the Friend fields. It
' builds either the rta model types or their Elpl variants, depending on the API type string.
' CreateAddClaimData is the entry point: it calls one builder per document section and passes the
' results into the DocumentInput or DocumentInputElpl constructor. The other-party builder and the
' liability builder share the thisOPResponsability list. The first appends one flag per party and
' the second copies those flags into the Op1 to Op6 responsibility fields, so the other-party
' section has to be built first. pCase must be loaded before any call, because both shown builders
' read it.
Imports RestSharp
Imports Newtonsoft.Json
Imports SOLMELIN
Imports NorteVo

Partial Public Class ClaimsPortalJSON
    Friend pCase As [Case]

    '-- Client Info
    Friend pClient As Client
    Friend pDefendant As New ThirdParty
    Friend pDefInsurance As New Insurance
    Friend pDVehicle As New CaseVehicle
    Friend pDNS As BasicOrgDetails
    '-- Other Party Info
    Friend pOtherPartiesDetails As List(Of ThirdParty)
    ''' <summary>
    ''' These lists are parallel: the other-party builder reads the vehicle and insurance entries at
    ''' the same index as each entry of pOtherPartiesDetails. They therefore need at least as many
    ''' entries as that list, in the same order.
    ''' </summary>
    Friend pOtherPartiesInsurance As List(Of Insurance)
    Friend pOtherPartiesVehicle As List(Of CaseVehicle)
    Friend pOtherPartiesDNS As List(Of BasicOrgDetails)

    '-- Client Info
    Friend pClientInsurance As New Insurance
    Friend pCVehicle As New CaseVehicle
    Friend pAltVeh As AltVeh
    Friend pAccident As Accident
    Friend pPoliceDetails As PoliceDetails

    '-- Funding Info
    Friend pCaseBus As CaseBus
    Friend pCaseFunding As CaseFunding
    Friend pFundingInsCo As New Insurance
    Friend pFundingMemberOrg As New Insurance
    Friend pSettlementPack As SettlementPack
    Friend pInterimSettlementPack As InterimSettlementPack

    '-- Medical Report Info
    Friend pMedicalReports As List(Of CaseDocument)

    ''' <summary>
    ''' Holds one flag per other party, in the order the parties are added to the other-party
    ''' section, with witnesses first. True marks a responsible co-defendant.
    ''' SetDocumentInputOtherPartyDetails fills the list and SetDocumentInputLiabilityFunding reads
    ''' it.
    ''' </summary>
    Private thisOPResponsability As New List(Of Boolean)
    Private thisRMRXMLUtils As New XMLUtils

    ''' <summary>
    ''' Any pAPIType other than exactly "rta" takes the ELPL branches and model types throughout.
    ''' </summary>
    Public Function CreateAddClaimData(pAPIType As String) As Object
        Dim thisApplicationData As Object = SetDocumentInputApplicationData(pAPIType)
        Dim thisClaimandClaimantData = SetClaimAndClaimantDetails(pAPIType)
        Dim thisDefInfo = SetDefendantDetails(pAPIType)
        Dim thisClaimantInfo = SetClaimantDetails(pAPIType)
        Dim thisClaimClaimantDetails As Object = New Object

        Dim thisAlternateVehicle As SOLMELIN.ClaimsPortal.Model.DocumentInputRepairsAndAlternativeVehicleProvision
        If pAPIType = "rta" Then
            thisClaimClaimantDetails = New SOLMELIN.ClaimsPortal.Model.DocumentInputClaimAndClaimantDetails(thisClaimandClaimantData, thisDefInfo, thisClaimantInfo)
            ' Only the rta branch builds the repairs and alternative-vehicle section. In the ELPL
            ' branch thisAlternateVehicle stays Nothing and is not passed to the document
            ' constructor.
            thisAlternateVehicle = SetDocumentInputRepairsAndAlternativeVehicleProvision()
        Else
            thisClaimClaimantDetails = New SOLMELIN.ClaimsPortal.Model.DocumentInputClaimAndClaimantDetailsElpl(thisClaimandClaimantData, thisDefInfo, thisClaimantInfo)
        End If

        Dim thisMedicalDetails = SetDocumentInputMedicalDetails(pAPIType) 'medical report info

        'Add total loss to accident
        Dim thisAccidentdata = SetDocumentInputAccidentData(pAPIType)

        Dim thisOtherPartydeatails As SOLMELIN.ClaimsPortal.Model.DocumentInputOtherPartyDetails = Nothing
        ' This must run before SetDocumentInputLiabilityFunding below, because it fills
        ' thisOPResponsability. For ELPL it is skipped, so this call adds no Op responsibility
        ' flags.
        If pAPIType = "rta" Then
            thisOtherPartydeatails = SetDocumentInputOtherPartyDetails(pAPIType) 'co-def
        End If

        Dim thisLiabilityFunding = SetDocumentInputLiabilityFunding(pAPIType) '-- Liability funding - Comments

        Dim thisDocumentDetails As Object = New Object
        If pAPIType = "rta" Then
            thisDocumentDetails = New SOLMELIN.ClaimsPortal.Model.DocumentInput(thisApplicationData, thisClaimClaimantDetails, thisMedicalDetails, thisAlternateVehicle, thisAccidentdata, thisOtherPartydeatails, thisLiabilityFunding)
        Else
            thisDocumentDetails = New SOLMELIN.ClaimsPortal.Model.DocumentInputElpl(thisApplicationData, thisClaimClaimantDetails, thisMedicalDetails, thisAccidentdata, thisLiabilityFunding)
        End If

        Return thisDocumentDetails

    End Function

    Private Function SetDocumentInputLiabilityFunding(pAPIType As String) As Object
        Dim thisLiability As Object = New Object
        Dim thisLiabilityFunding As Object = New Object

        'SET DOC INPUT LIABILITY
        If pAPIType = "rta" Then
            thisLiability = New SOLMELIN.ClaimsPortal.Model.CtInputLiability()
            thisLiabilityFunding = New SOLMELIN.ClaimsPortal.Model.DocumentInputLiabilityFundingFunding()
        Else
            thisLiability = New SOLMELIN.ClaimsPortal.Model.CtInputLiabilityElpl()
            thisLiabilityFunding = New SOLMELIN.ClaimsPortal.Model.DocumentInputLiabilityFundingFunding()
        End If

        'SET OTHER PARTY RESPONSIBILITY
        If Not thisOPResponsability Is Nothing AndAlso thisOPResponsability.Count > 0 Then
            ' Flags map to Op1 to Op6 by position, and a seventh or later flag matches no Case and
            ' is dropped. Example: one witness, then two other parties with the second one
            ' responsible, gives False, False, True. That sets Op1 and Op2 to False and Op3 to
            ' True.
            Dim thisOP As Integer = 1
            For Each bOpSet As Boolean In thisOPResponsability
                Select Case thisOP
                    Case 1
                        thisLiability.Op1Responsibility = bOpSet
                    Case 2
                        thisLiability.Op2Responsibility = bOpSet
                    Case 3
                        thisLiability.Op3Responsibility = bOpSet
                    Case 4
                        thisLiability.Op4Responsibility = bOpSet
                    Case 5
                        thisLiability.Op5Responsibility = bOpSet
                    Case 6
                        thisLiability.Op6Responsibility = bOpSet
                End Select
                thisOP += 1
            Next
        End If

        ' Only the first defendant flagged PrimaryDefendant supplies the responsibility text, and
        ' if none is flagged the field is left unset. The text passes through StringToByteArray
        ' and then UTF-8 decoding before it is stored.
        For Each tDefInfo As DefendantInfo In pCase.Defendants
            If tDefInfo.PrimaryDefendant Then
                If pCase.CaseSubType = "A" Then
                    thisLiability.DefendantResponsibility = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(tDefInfo.WhyResponsible))
                Else
                    thisLiability.DefendantResponsibility = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(tDefInfo.WhyResponsible))
                End If
                Exit For
            End If
        Next

        ' Appends the AskCUE PI reference to the case's own OtherInfo, so it also reaches the
        ' comments below. In effect the line is added only when a reference exists, and not when
        ' the subtype is "A" and ProcessVersion is above gRapidRelease_3_ProcessVersion.
        If ((pCase.CaseSubType <> "A" OrElse Not pCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL)) AndAlso Not String.IsNullOrEmpty(pCase.ASKCUEPIReference) Then pCase.OtherInfo += Environment.NewLine + "AskCUE PI Reference: " + pCase.ASKCUEPIReference


        ' In VB, comparing a string with Nothing treats Nothing as an empty string. So a null,
        ' empty or whitespace-only OtherInfo gives empty Comments.
        If pCase.OtherInfo <> Nothing AndAlso pCase.OtherInfo.Trim() <> "" Then
            thisLiabilityFunding.Comments = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.OtherInfo))
        Else
            thisLiabilityFunding.Comments = ""

        End If


        Dim thisDocInLiabilitFunding As Object = New Object
        ' The same liability and funding objects are wrapped in the rta or the Elpl container
        ' type, according to pAPIType.
        If pAPIType = "rta" Then
            thisDocInLiabilitFunding = New SOLMELIN.ClaimsPortal.Model.DocumentInputLiabilityFunding(thisLiability, thisLiabilityFunding)
        Else
            thisDocInLiabilitFunding = New SOLMELIN.ClaimsPortal.Model.DocumentInputLiabilityFundingElpl(thisLiability, thisLiabilityFunding)
        End If

        Return thisDocInLiabilitFunding

    End Function

    Private Function SetDocumentInputOtherPartyDetails(pAPItype As String) As SOLMELIN.ClaimsPortal.Model.DocumentInputOtherPartyDetails
        Dim thisOtherParty As New List(Of SOLMELIN.ClaimsPortal.Model.CtInputOtherParty)

        ' Witnesses are added before other parties, each as type W with a False responsibility
        ' flag. Each witness's details are reloaded as a ThirdParty by witness ID for this case,
        ' and a default Date value is passed in place of a date of birth.
        Dim thisWitness As List(Of WitnessDetails) = pCase.GetCaseWitnesses(gConn)
        If Not thisWitness Is Nothing AndAlso thisWitness.Count > 0 Then
            For Each tWit As WitnessDetails In thisWitness
                Dim thisclsOtherPartyCompleteDetailsWit As New SOLMELIN.ClaimsPortal.Model.CtInputOtherParty
                Dim thisOtherPartyWit = New ThirdParty
                thisOtherPartyWit.ID = tWit.ID
                thisOtherPartyWit.GetDetails(gConn, pCase.ID)


                thisclsOtherPartyCompleteDetailsWit.OpType = SOLMELIN.ClaimsPortal.Model.CtInputOtherParty.OpTypeEnum.W
                thisclsOtherPartyCompleteDetailsWit.PersonalDetails = SetOtherPartyPersonalDetails("Other Party", thisOtherPartyWit.HouseID, thisOtherPartyWit.Street1, thisOtherPartyWit.Street2, thisOtherPartyWit.District, thisOtherPartyWit.Town, thisOtherPartyWit.County, thisOtherPartyWit.Country, thisOtherPartyWit.Postcode, thisOtherPartyWit.MiddleName, thisOtherPartyWit.Gender, thisOtherPartyWit.Surname, thisOtherPartyWit.Title, thisOtherPartyWit.Forename, New Date, pAPItype)
                thisOPResponsability.Add(False)
                thisOtherParty.Add(thisclsOtherPartyCompleteDetailsWit)
                thisOtherPartyWit = Nothing
            Next
        End If

        If pOtherPartiesDetails IsNot Nothing AndAlso pOtherPartiesDetails.Count > 0 Then
            ' thisSpot starts at -1 and is incremented before use, so the first party reads index
            ' 0 of pOtherPartiesVehicle and pOtherPartiesInsurance.
            Dim thisSpot As Integer = -1
            For Each tOthPart As ThirdParty In pOtherPartiesDetails
                Dim thisclsOtherPartyCompleteDetails = New SOLMELIN.ClaimsPortal.Model.CtInputOtherParty
                thisclsOtherPartyCompleteDetails.OpType = SOLMELIN.ClaimsPortal.Model.CtInputOtherParty.OpTypeEnum.O

                thisSpot += 1
                ' Every party takes a responsibility flag, False unless a responsible defendant
                ' record matches this party's ID. OpOther is set only when a defendant record
                ' matches. A responsible match is sent as "Co-Defendant".
                thisOPResponsability.Add(False)
                For Each tDefInfo As DefendantInfo In pCase.Defendants
                    If tDefInfo.DefendantID = tOthPart.ID Then
                        If tDefInfo.Responsibility Then
                            thisclsOtherPartyCompleteDetails.OpOther = "Co-Defendant"
                            thisOPResponsability(thisOPResponsability.Count - 1) = True
                        Else
                            thisclsOtherPartyCompleteDetails.OpOther = "Other Party"
                        End If
                        Exit For
                    End If
                Next
                thisclsOtherPartyCompleteDetails.PersonalDetails = SetOtherPartyPersonalDetails("Other Party", tOthPart.HouseID, tOthPart.Street1, tOthPart.Street2, tOthPart.District, tOthPart.Town, tOthPart.County, tOthPart.Country, tOthPart.Postcode, tOthPart.MiddleName, tOthPart.Gender, tOthPart.Surname, tOthPart.Title, tOthPart.Forename, tOthPart.DateofBirth, pAPItype)
                Dim thisOPVeh = pOtherPartiesVehicle(thisSpot)
                thisclsOtherPartyCompleteDetails.VehicleInformation = SetClientVehicle("Other Party Vehicle", thisOPVeh.EngineSize, thisOPVeh.Make, thisOPVeh.Registration, thisOPVeh.Colour, thisOPVeh.Model)
                Dim thisOPInsurance = pOtherPartiesInsurance(thisSpot)
                thisclsOtherPartyCompleteDetails.InsuranceCompanyInformation = SetInsuranceCompanyDetails("Other Party Insurance", thisOPInsurance.InsuranceCompanyID, thisOPInsurance.PolicyNumber, pAPItype)
                thisOtherParty.Add(thisclsOtherPartyCompleteDetails)
            Next
        End If
        Dim thisDocumentInputOtherPartyDetails = New SOLMELIN.ClaimsPortal.Model.DocumentInputOtherPartyDetails(thisOtherParty)

        ' Returns Nothing when there are neither witnesses nor other parties, so the document gets
        ' no empty other-party list. The wrapper built above is then discarded.
        If thisOtherParty.Count = 0 Then
            Return Nothing
        Else
            Return thisDocumentInputOtherPartyDetails
        End If

    End Function

    Dim LossTypeToFind As Integer

End Class
