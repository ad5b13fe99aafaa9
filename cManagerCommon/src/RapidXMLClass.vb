Imports SOLMELIN
Imports NorteVo
Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Data.SqlClient

''' <summary>
''' All Create methods and helpers share the single writer field, so one instance builds one
''' document at a time; two overlapping Create calls on the same instance would write into whichever
''' writer was assigned last.
''' </summary>
Public Class RapidXMLClass
    ''' <summary>
    ''' Reassigned at the start of every Create method and used by every Write helper. Each helper
    ''' assumes the writer sits inside the element its caller opened, and leaves it at the same
    ''' depth when it returns.
    ''' </summary>
    Dim writer As Xml.XmlTextWriter
    ''' <summary>
    ''' Unlike several fields below, pCase and pClient are not created here, so callers must assign
    ''' them before any Create call. Almost every helper reads pCase.CaseSubType and
    ''' pCase.ProcessVersion to decide which elements and attributes to write.
    ''' </summary>
    Friend pCase As [Case]
    Friend pClient As Client
    ''' <summary>
    ''' The single defendant record used for every primary defendant entry that
    ''' WriteDefendantDetailsXMLNode writes; the DefendantInfo items in pCase.Defendants only supply
    ''' the uninsured-defendant fields and the primary flag.
    ''' </summary>
    Friend pDefendant As New ThirdParty
    Friend pDefInsurance As New Insurance
    Friend pDVehicle As New CaseVehicle
    ''' <summary>
    ''' Read by CreateCPPFRequestXML only when pDefendant.DNSID is non-empty and the version gate
    ''' passes; in that case its Name is read at once, so it must be assigned.
    ''' </summary>
    Friend pDNS As BasicOrgDetails
    ''' <summary>
    ''' Written in order by WriteOtherPartyDetailsXMLNode. The vehicle and insurance lists below are
    ''' read by the same position, so all three must be in the same order, and those two must be at
    ''' least as long as this one.
    ''' </summary>
    Friend pOtherPartiesDetails As List(Of ThirdParty)
    Friend pOtherPartiesInsurance As List(Of Insurance)
    Friend pOtherPartiesVehicle As List(Of CaseVehicle)
    Friend pOtherPartiesDNS As List(Of BasicOrgDetails)
    Friend pClientInsurance As New Insurance
    Friend pCVehicle As New CaseVehicle
    ''' <summary>
    ''' WriteRepairsAndAlternativeVehicleProvisionXMLNode reads pAltVeh.AltVehRequired whenever the
    ''' client claims vehicle damage, because the checks there use the non-short-circuit And. It
    ''' must therefore be set for those cases even when the client's own insurer provided a vehicle.
    ''' </summary>
    Friend pAltVeh As AltVeh
    ''' <summary>
    ''' Read by WriteAccidentDataXMLNode for every subtype, and by WriteClaimantDetailsXMLNode for
    ''' the exposure period when the subtype is DB.
    ''' </summary>
    Friend pAccident As Accident
    ''' <summary>
    ''' WriteAccidentDataXMLNode reads WhoCalledPolice on every claim build, so this must be
    ''' assigned even when the police were not involved.
    ''' </summary>
    Friend pPoliceDetails As PoliceDetails
    ''' <summary>
    ''' Read only when pAccident.InvolvedBus is true, both for validation and for the BusCoach
    ''' element.
    ''' </summary>
    Friend pCaseBus As CaseBus
    ''' <summary>
    ''' Read by WriteLiabilityFundingXMLNode only for process versions at or below the release 5
    ''' thresholds; above them no funding attributes are written.
    ''' </summary>
    Friend pCaseFunding As CaseFunding
    ''' <summary>
    ''' Holds the funding insurer's org ID in InsuranceCompanyID plus the policy number, start date
    ''' and level of cover written as Section29 details.
    ''' </summary>
    Friend pFundingInsCo As New Insurance
    ''' <summary>
    ''' Reuses the Insurance shape for the membership organisation: InsuranceCompanyID holds its org
    ''' ID and PolicyStartDate is written as the AgreementDate.
    ''' </summary>
    Friend pFundingMemberOrg As New Insurance
    ''' <summary>
    ''' Supplies the stage 2 losses, comments and interim amount for the settlement pack builds, and
    ''' the court pack losses, disbursements, offers and costs flags for CreateCPPFRequestXML.
    ''' </summary>
    Friend pSettlementPack As SettlementPack
    Friend pInterimSettlementPack As InterimSettlementPack
    ''' <summary>
    ''' Only the count is used: it is written as the number of medical reports (0 to 4) and checked
    ''' to be non-zero for tariff losses.
    ''' </summary>
    Friend pMedicalReports As List(Of CaseDocument)
    ''' <summary>
    ''' One "0" or "1" per other party written, witnesses first. WriteLiabilityFundingXMLNode turns
    ''' it into OP1Responsability, OP2Responsability and so on. Only WriteOtherPartyDetailsXMLNode
    ''' adds to it.
    ''' </summary>
    Dim thisOPResponsability As New List(Of String)

    ''' <summary>
    ''' Nearly every free-text value is passed through this object's StringToByteArray and decoded
    ''' back with Encoding.UTF8 before it is written. Codes, numbers, dates and a few fields (NI
    ''' number, city, loss comments, disbursement text) are written directly.
    ''' </summary>
    Dim thisRMRXMLUtils As New XMLUtils
    ''' <summary>
    ''' Search key for FindLossType. List.Find passes the predicate only the item, so the type being
    ''' looked for is placed here just before each Find call.
    ''' </summary>
    Dim LossTypeToFind As Integer
    ''' <summary>
    ''' Nothing is set up here; the case data arrives through the Friend fields after construction.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Returns the full claim document. Its element order is the order of the calls below:
    ''' ApplicationData, ClaimAndClaimantDetails, MedicalDetails, then the motor-only repairs
    ''' section, AccidentData, the motor-only other parties, and LiabilityFunding.
    ''' </summary>
    Public Function CreateClaimXML() As String
        ' Local to this call, so if a helper throws midway, the half-written document is dropped
        ' and no string is returned.
        Dim thisMemoryStream As New MemoryStream
        ' Encoding.UTF8 makes the writer emit a byte order mark and an encoding="utf-8"
        ' declaration through WriteStartDocument.
        writer = New Xml.XmlTextWriter(thisMemoryStream, System.Text.Encoding.UTF8)
        writer.WriteStartDocument()
        writer.WriteStartElement("DocumentInput")

        ' ApplicationData is a sibling of ClaimAndClaimantDetails under DocumentInput, not a
        ' child, so it is written before that element is opened.
        WriteApplicationDataXMLNode()
        writer.WriteStartElement("ClaimAndClaimantDetails")
        ' Writing xmlns:xsi as an attribute makes XmlTextWriter put a namespace declaration on
        ' this element; ApplicationData carries its own copy because it is not inside this
        ' element.
        writer.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        ' Representative, defendant and claimant details are written in this order inside
        ' ClaimAndClaimantDetails; changing the calls changes the element order in the output.
        WriteClaimantRepresentativeXMLNode()
        WriteDefendantDetailsXMLNode()
        WriteClaimantDetailsXMLNode()
        writer.WriteEndElement()
        WriteMedicalDetailsXMLNode()
        ' Vehicle repairs and replacement vehicle data exist only for subtype A cases; other
        ' subtypes go straight from MedicalDetails to AccidentData.
        If pCase.CaseSubType = "A" Then
            WriteRepairsAndAlternativeVehicleProvisionXMLNode()
        End If
        WriteAccidentDataXMLNode()
        If pCase.CaseSubType = "A" Then
            ' Must come before WriteLiabilityFundingXMLNode, which reads the responsibility flags
            ' this step stores. For other subtypes the list gets no entries here, so no
            ' OPnResponsability attributes are written.
            WriteOtherPartyDetailsXMLNode()
        End If
        WriteLiabilityFundingXMLNode()

        writer.WriteEndElement()
        writer.WriteEndDocument()

        ' Flush pushes the writer's buffered output into the MemoryStream; without it the read
        ' below could return a truncated document.
        writer.Flush()
        ' The reader is created before the Seek, which is fine because it reads nothing until
        ' ReadToEnd. StreamReader detects the UTF-8 byte order mark and leaves it out of the
        ' returned string.
        Dim SR As StreamReader = New StreamReader(thisMemoryStream)
        thisMemoryStream.Seek(0, SeekOrigin.Begin)
        Dim XML As String = SR.ReadToEnd()

        ' Close also closes the MemoryStream, so it must stay after ReadToEnd.
        writer.Close()

        Return XML

    End Function

    ''' <summary>
    ''' Builds the interim settlement pack request: representative, medical report count, interim
    ''' payment request, interim losses and statement of truth, in that order.
    ''' </summary>
    Public Function CreateISPFRequestXML() As String
        Dim thisMemoryStream As New MemoryStream
        writer = New Xml.XmlTextWriter(thisMemoryStream, System.Text.Encoding.UTF8)
        writer.WriteStartDocument()
        writer.WriteStartElement("InterimSettlementPackRequest")

        ' The Boolean argument is true only when the requested value is exactly 1000. For example,
        ' 1000 gives PaymentMoreRequested "0" and 1500 gives "1", and the attribute is written
        ' only for process versions at or below release 1.
        WriteClaimantRepresentativeISPFXMLNode(pInterimSettlementPack.ValueOfInterimRequest = 1000)
        ' A missing report list counts as zero reports, which passes the 0 to 4 range check in
        ' WriteMedicalReportStage21XMLNode.
        Dim NumMedicalReports As Integer = 0
        If pMedicalReports IsNot Nothing Then
            NumMedicalReports = pMedicalReports.Count
        End If
        WriteMedicalReportStage21XMLNode(NumMedicalReports)
        WriteClaimantRequestForInterimPaymentXMLNode(pInterimSettlementPack.ValueOfInterimRequest, pInterimSettlementPack.ReasonsForInterimPaymentRequest)
        ' True selects ClaimantLossesToDate elements; False for additional damages leaves out loss
        ' type 12 and any deleted losses.
        WriteClaimantLossesToDateOrClaimantLossesXMLNode(True, pInterimSettlementPack.InterimLosses, False)
        WriteStatementOfTruthXMLNode()

        writer.WriteEndElement()
        writer.WriteEndDocument()

        writer.Flush()
        Dim SR As StreamReader = New StreamReader(thisMemoryStream)
        thisMemoryStream.Seek(0, SeekOrigin.Begin)
        Dim XML As String = SR.ReadToEnd()

        writer.Close()

        Return XML

    End Function

    ''' <summary>
    ''' Builds the stage 2 settlement pack request. It differs from the interim pack in using a
    ''' contact-only representative node, the MedicalReportStage2 attribute, CurrentClaimantOffer
    ''' loss elements and a closing AgreementData with the loss comments.
    ''' </summary>
    Public Function CreateS2SPFRequestXML() As String
        Dim thisMemoryStream As New MemoryStream
        writer = New Xml.XmlTextWriter(thisMemoryStream, System.Text.Encoding.UTF8)
        writer.WriteStartDocument()
        writer.WriteStartElement("Stage2SettlementPackRequest")

        WriteClaimantRepresentativeS2SPFXMLNode()
        Dim NumMedicalReports As Integer = 0
        If pMedicalReports IsNot Nothing Then
            NumMedicalReports = pMedicalReports.Count
        End If
        ' Same 0 to 4 rule as the interim pack; five or more reports make the build throw.
        WriteMedicalReportStage2XMLNode(NumMedicalReports)
        ' Non-interim mode adds Interest above release 2 and tariff details for qualifying type 16
        ' losses; type 12 losses are not written.
        WriteClaimantLossesToDateOrClaimantLossesXMLNode(False, pSettlementPack.S2Losses, False)
        WriteStatementOfTruthXMLNode()
        ' AgreementData comes after the statement of truth here, so it is the last child of
        ' Stage2SettlementPackRequest.
        WriteAgreementDataStage2SPFXMLNode()
        writer.WriteEndElement()
        writer.WriteEndDocument()

        writer.Flush()
        Dim SR As StreamReader = New StreamReader(thisMemoryStream)
        thisMemoryStream.Seek(0, SeekOrigin.Begin)
        Dim XML As String = SR.ReadToEnd()

        writer.Close()

        Return XML

    End Function

    ''' <summary>
    ''' Builds a counter offer: the current stage 2 losses, then an AgreementData block whose gross
    ''' amount is summed from the same losses.
    ''' </summary>
    Public Function CreateS2SPFCounterOfferByCRXML() As String
        Dim thisMemoryStream As New MemoryStream
        writer = New Xml.XmlTextWriter(thisMemoryStream, System.Text.Encoding.UTF8)
        writer.WriteStartDocument()
        writer.WriteStartElement("Stage2SettlementPackCounterOfferByCR")

        ' Loss type 12 is left out of the loss elements (the last argument is False), and the
        ' total below leaves it out as well so the two agree.
        WriteClaimantLossesToDateOrClaimantLossesXMLNode(False, pSettlementPack.S2Losses, False)

        ' Sums GrossValue over losses that are not deleted and not type 12. For example, losses of
        ' 100.00 (type 1), 50.00 (type 12) and 30.00 (type 3, deleted) give 100.00.
        Dim GrossAmount As Decimal = 0.0
        If pSettlementPack.S2Losses IsNot Nothing Then
            For Each L As LossDetails In pSettlementPack.S2Losses
                If Not L.deleted Then
                    If L.LossType <> 12 Then
                        GrossAmount += L.GrossValue
                    End If
                End If
            Next
        End If

        ' The total, the stage 2 interim payment and the loss comments are each written as
        ' attributes of AgreementDetails.
        WriteAgreementDataStage2CounterOfferSPFXMLNode(GrossAmount, pSettlementPack.S2InterimPaymentAmount, pSettlementPack.S2LossComments)

        writer.WriteEndElement()
        writer.WriteEndDocument()

        writer.Flush()
        Dim SR As StreamReader = New StreamReader(thisMemoryStream)
        thisMemoryStream.Seek(0, SeekOrigin.Begin)
        Dim XML As String = SR.ReadToEnd()

        writer.Close()

        Return XML

    End Function

    ''' <summary>
    ''' Builds the court proceedings pack request: representative and occupation, the last claimant
    ''' offers, part A with disbursements, part B with final offers and fixed costs, the defendant's
    ''' legal representative, and the statement of truth.
    ''' </summary>
    Public Function CreateCPPFRequestXML() As String
        ' The fee earner is loaded from pCase.FeeEarnerID to fill the contact attributes. Unlike
        ' the claim build, this method does not check those values before writing them.
        Dim thisUser As New User
        thisUser.ID = pCase.FeeEarnerID
        Dim ErrorMessage As Integer = 0
        thisUser.GetDetails(gConn, False, False, gAppVersionNumber, ErrorMessage)
        Dim thisMemoryStream As New MemoryStream
        writer = New Xml.XmlTextWriter(thisMemoryStream, System.Text.Encoding.UTF8)
        writer.WriteStartDocument()
        writer.WriteStartElement("CourtProceedingPackRequest")

        writer.WriteStartElement("ClaimAndClaimantDetails")
        writer.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        writer.WriteStartElement("ClaimantRepresentative")

        Dim YourCompanyDetails As New BasicOrgDetails
        ' Your own firm's organisation record, looked up by gYourCompanyOrgID; only its name is
        ' checked here, and no address is written.
        YourCompanyDetails = New SOLMELIN.Org With {.ID = gYourCompanyOrgID}.GetOrgDetails(gConn, False)
        If YourCompanyDetails.Name = Nothing OrElse YourCompanyDetails.Name.Trim = "" Then
            Throw New Exception("Company Name is required")
        End If

        ' The company name and address arguments are accepted, but only contact name parts,
        ' reference, phone and email are written as attributes.
        WriteCompanyDetailsV3XMLNode(YourCompanyDetails.HouseID, YourCompanyDetails.Street1, YourCompanyDetails.Street2, YourCompanyDetails.Town, YourCompanyDetails.County, YourCompanyDetails.Country, YourCompanyDetails.Postcode, YourCompanyDetails.Name, thisUser.Forename, thisUser.MiddleName, thisUser.Surname, pCase.ID.ToString, thisUser.EmailAddress, thisUser.WorkPhone)
        writer.WriteEndElement() 'claimantrepresentyative

        ' The claimant occupation is sent only above the release 1 thresholds (subtype A against
        ' one threshold, every other subtype against the _ELPL one), and then a blank profession
        ' stops the build.
        If ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_1_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_1_ProcessVersion_ELPL)) Then
            If String.IsNullOrEmpty(pClient.Profession) Then
                Throw New Exception("Client Occupation is required")
            End If
            writer.WriteStartElement("ClaimantDetails")
            ' ClaimantDetails here carries only Occupation_CPP; the full claimant details were
            ' already sent in the claim document.
            writer.WriteAttributeString("Occupation_CPP", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pClient.Profession)))
            writer.WriteEndElement() 'claimantdetails
        End If


        ' Closes ClaimAndClaimantDetails, which also holds the ClaimantRepresentative closed
        ' above.
        writer.WriteEndElement() 'claimandclaimantdetds
        ' Writes the court pack losses as LastClaimantOffer elements; unlike the settlement packs,
        ' loss type 12 is included unless deleted.
        WriteClaimantLossesCPPXMLNode(pSettlementPack.CPLosses)
        writer.WriteStartElement("CourtProceedingsPackPartA")
        ' Part A holds only the all-disbursements flag as "1" or "0"; the disputed disbursements
        ' follow as their own element.
        If pSettlementPack.DisbursementsAgreedAndPaid = True Then
            writer.WriteAttributeString("AllDisbursementAgreedAndPaid", "1")
        Else
            writer.WriteAttributeString("AllDisbursementAgreedAndPaid", "0")
        End If
        writer.WriteEndElement()
        WriteDisbursmentDisputedXMLNode(pSettlementPack.Disbursements)
        writer.WriteStartElement("CourtProceedingsPackPartB")
        ' Offers are written with two decimals and no grouping; 2500 becomes "2500.00".
        writer.WriteAttributeString("DefendantFinalOffer", pSettlementPack.DefendantFinalOffer.ToString("0.00"))
        writer.WriteAttributeString("ClaimantFinalOffer", pSettlementPack.ClaimantFinalOffer.ToString("0.00"))

        ' FixedCosts is a child of Part B, so Part B's offer attributes must be written before it
        ' is opened, as XmlTextWriter rejects attributes after a child element.
        writer.WriteStartElement("FixedCosts")
        If pSettlementPack.Stage1CostsPaid = True Then
            writer.WriteAttributeString("Stage1FixedCostsPaid", "1")
        Else
            writer.WriteAttributeString("Stage1FixedCostsPaid", "0")
        End If
        If pSettlementPack.Stage2CostsPaid = True Then
            writer.WriteAttributeString("Stage2FixedCostsPaid", "1")
        Else
            writer.WriteAttributeString("Stage2FixedCostsPaid", "0")
        End If
        writer.WriteEndElement() 'fixedcosts
        writer.WriteEndElement() 'courtproceedingspackpartb

        ' Uses the same release 1 gate as the occupation above. The defendant legal representative
        ' element is written only above those thresholds.
        If ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_1_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_1_ProcessVersion_ELPL)) Then
            'section added for XSD release R1.ATOS has implemented this so that instead of CP being rejected, appears instead in Mx returned files
            writer.WriteStartElement("DefendantLegalRepresentative")
            ' An empty DNSID means no named legal representative and writes only the "0" flag;
            ' pDNS is not read in that case.
            If String.IsNullOrEmpty(pDefendant.DNSID) Then
                writer.WriteAttributeString("HasDefendantNamedLegalRep", "0")
            Else
                writer.WriteAttributeString("HasDefendantNamedLegalRep", "1")
                If String.IsNullOrEmpty(pDNS.Name) Then
                    Throw New Exception("Defendant's Nominated Solicitor Name is required")
                Else
                    ' Lines are joined with Environment.NewLine, so for example a name, house "12"
                    ' and street "High St" begin "Name", newline, "12 High St". Empty parts still
                    ' leave their line break.
                    Dim LegalCompanyDets As String = pDNS.Name & System.Environment.NewLine &
                                pDNS.HouseID & " " & pDNS.Street1 & System.Environment.NewLine &
                                pDNS.Street2 & System.Environment.NewLine &
                                pDNS.District & System.Environment.NewLine &
                                pDNS.Town & System.Environment.NewLine &
                                pDNS.County & System.Environment.NewLine &
                                pDNS.Postcode & System.Environment.NewLine & pDNS.Phone & System.Environment.NewLine
                    ' The whole multi-line block goes into one DefendantLegalDetails attribute;
                    ' the writer escapes the line breaks inside the attribute value.
                    writer.WriteAttributeString("DefendantLegalDetails", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(LegalCompanyDets)))
                End If
            End If
            writer.WriteEndElement() 'defendant legal rep
        End If
        WriteStatementOfTruthXMLNode()
        writer.WriteEndElement() 'courtproceedingspackrequest
        writer.WriteEndDocument()
        writer.Flush()
        Dim SR As StreamReader = New StreamReader(thisMemoryStream)
        thisMemoryStream.Seek(0, SeekOrigin.Begin)
        Dim XML As String = SR.ReadToEnd()
        writer.Close()
        YourCompanyDetails = Nothing
        Return XML
    End Function

    ''' <summary>
    ''' Builds an additional damages request. It uses the same stage 2 losses as the counter offer
    ''' but includes loss type 12 in both the loss elements and the total.
    ''' </summary>
    Public Function CreateAdditionalDamagesRequestXML() As String
        Dim thisMemoryStream As New MemoryStream
        writer = New Xml.XmlTextWriter(thisMemoryStream, System.Text.Encoding.UTF8)
        writer.WriteStartDocument()
        writer.WriteStartElement("Stage2SettlementPackAdditionalDamagesRequest")
        ' The last argument True lets loss type 12 through the loss filter, so the loss elements
        ' match the total below.
        WriteClaimantLossesToDateOrClaimantLossesXMLNode(False, pSettlementPack.S2Losses, True)

        ' Every non-deleted loss counts, type 12 included. With losses of 100.00 (type 1) and
        ' 50.00 (type 12) the GrossAmount is 150.00, whereas the counter offer would give 100.00.
        Dim GrossAmount As Decimal = 0.0
        If pSettlementPack.S2Losses IsNot Nothing Then
            For Each L As LossDetails In pSettlementPack.S2Losses
                If Not L.deleted Then
                    GrossAmount += L.GrossValue
                End If
            Next
        End If

        WriteAgreementDataStage2CounterOfferSPFXMLNode(GrossAmount, pSettlementPack.S2InterimPaymentAmount, pSettlementPack.S2LossComments)

        writer.WriteEndElement()
        writer.WriteEndDocument()

        writer.Flush()
        Dim SR As StreamReader = New StreamReader(thisMemoryStream)
        thisMemoryStream.Seek(0, SeekOrigin.Begin)
        Dim XML As String = SR.ReadToEnd()

        writer.Close()

        Return XML

    End Function

    ''' <summary>
    ''' Writes ApplicationData/ClaimDetails, the claim-level header: fixed signatory flags, the
    ''' optional OIC reference, the claim value band, the claim type and the notification date.
    ''' </summary>
    Private Sub WriteApplicationDataXMLNode()
        writer.WriteStartElement("ApplicationData")
        writer.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        writer.WriteStartElement("ClaimDetails")
        ' RetainedCopy and Signatory are fixed values on every claim build; the statement of truth
        ' in the other packs uses the same pair.
        writer.WriteAttributeString("RetainedCopy", "1")
        writer.WriteAttributeString("Signatory", "S")
        Dim Minor As Boolean
        ' A client whose litigation-friend reason is exactly "Minor" is treated as a child, which
        ' here suppresses the OIC reference and in WriteClaimantDetailsXMLNode sets ChildClaim.
        If pClient.FriendReason = "Minor" Then
            Minor = True
        Else
            Minor = False
        End If
        ' The OIC reference is written only for subtype A, non-minor claims above release 6 with
        ' an incident on or after gMay312021, and only when the reference is neither empty nor the
        ' bare "OIC-". The And does not short-circuit, but VB compares a Nothing string as empty,
        ' so a missing reference does not throw.
        If pCase.CaseSubType = "A" AndAlso Minor = False AndAlso pCase.ProcessVersion > gRapidRelease_6_ProcessVersion AndAlso pCase.Incident >= gMay312021 AndAlso (Not String.IsNullOrEmpty(pCase.OICReference) And pCase.OICReference <> "OIC-") Then
            writer.WriteAttributeString("OICReferenceNumber", pCase.OICReference)
        End If

        If ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL)) Then
            'section added for XSD release R2. ATOS has implemented this so that instead of CP being rejected, appears instead in Mx returned files
            If pCase.ClaimValue > 10000.0 Then
                writer.WriteAttributeString("ClaimValue", "2")
            Else
                writer.WriteAttributeString("ClaimValue", "1")
            End If
        End If
        ' Only subtypes DA, DB and C get a ClaimType (EL, ELD and PL respectively); subtype A
        ' claims carry no ClaimType attribute.
        If pCase.CaseSubType = "DA" Then
            writer.WriteAttributeString("ClaimType", "EL")
        ElseIf pCase.CaseSubType = "DB" Then
            writer.WriteAttributeString("ClaimType", "ELD")
        ElseIf pCase.CaseSubType = "C" Then
            writer.WriteAttributeString("ClaimType", "PL")
        End If

        If pCase.CaseSubType = "DA" Or pCase.CaseSubType = "DB" Or pCase.CaseSubType = "C" Then
            ' The notification date is the local date at the moment of building, not a stored case
            ' date, so rebuilding the same case on another day changes it.
            writer.WriteAttributeString("NotificationDate", Now.ToString("yyyy-MM-dd"))
        End If

        writer.WriteEndElement() 'claimdetails
        writer.WriteEndElement() 'Applicationdata
    End Sub

    ''' <summary>
    ''' Writes the claim's ClaimantRepresentative: it checks the fee earner's contact details and
    ''' the firm record, then writes CompanyDetails and, for later motor versions,
    ''' ReferralSourceInfo.
    ''' </summary>
    Private Sub WriteClaimantRepresentativeXMLNode()
        Dim thisUser As New User
        thisUser.ID = pCase.FeeEarnerID
        Dim ErrorMessage As Integer = 0
        ' Loads the fee earner named on the case; the checks below rely on the values it fills in.
        thisUser.GetDetails(gConn, False, False, gAppVersionNumber, ErrorMessage)

        writer.WriteStartElement("ClaimantRepresentative")

        ' gYourCompanyOrgID must be non-Nothing here, since Trim is called on it directly; a blank
        ' value stops the build with a setup message.
        If gYourCompanyOrgID.Trim.Trim = "" Then
            Throw New Exception("Please setup up Company Address Details using the Tools Menu")
        End If
        ' In VB, a string compared with = Nothing is also true for "", so each of these checks
        ' rejects both a missing and an empty value, and Trim catches all-space input.
        If thisUser.Forename = Nothing OrElse thisUser.Forename.Trim = "" Then
            Throw New Exception("Fee Earner Forename is required")
        End If

        If thisUser.Surname = Nothing OrElse thisUser.Surname.Trim = "" Then
            Throw New Exception("Fee Earner Surname is required")
        End If

        If thisUser.WorkPhone = Nothing OrElse thisUser.WorkPhone.Trim = "" Then
            Throw New Exception("Fee Earner Work Phone number is required")
        End If

        If thisUser.EmailAddress = Nothing OrElse thisUser.EmailAddress.Trim = "" Then
            Throw New Exception("Fee Earner Email Address is required")
        End If

        Dim YourCompanyDetails As New BasicOrgDetails
        ' The firm's name and address come from the organisation record, while the contact
        ' attributes come from the fee earner loaded above.
        YourCompanyDetails = New SOLMELIN.Org With {.ID = gYourCompanyOrgID}.GetOrgDetails(gConn, False)

        If YourCompanyDetails.Name = Nothing OrElse YourCompanyDetails.Name.Trim = "" Then
            Throw New Exception("Company Name is required")
        End If

        ' True marks this as the representative's node, so WriteCompanyDetailsXMLNode writes
        ' either the Address or the BranchName placeholder depending on the release 5 gate.
        WriteCompanyDetailsXMLNode(True, YourCompanyDetails.HouseID, YourCompanyDetails.Street1, YourCompanyDetails.Street2, YourCompanyDetails.Town, YourCompanyDetails.County, YourCompanyDetails.Country, YourCompanyDetails.Postcode, YourCompanyDetails.Name, thisUser.Forename, thisUser.MiddleName, thisUser.Surname, pCase.ID.ToString, thisUser.EmailAddress, thisUser.WorkPhone, Nothing)

        'R5 amendment after pilot
        If pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_5_ProcessVersion Then
            ' ReferralSourceInfo is nested inside ClaimantRepresentative after CompanyDetails, and
            ' only for subtype A above release 5.
            WriteReferralSourceInfoXMLNode()
        End If

        writer.WriteEndElement()
        YourCompanyDetails = Nothing

    End Sub

    ''' <summary>
    ''' Writes ClaimantRepresentative for the interim pack, with contact details through the V2
    ''' company node and an optional MedCoCase element. The argument only affects
    ''' PaymentMoreRequested on early versions.
    ''' </summary>
    Private Sub WriteClaimantRepresentativeISPFXMLNode(pInterimMinAmountRequested As Boolean)
        Dim thisUser As New User
        thisUser.ID = pCase.FeeEarnerID
        Dim ErrorMessage As Integer = 0
        thisUser.GetDetails(gConn, False, False, gAppVersionNumber, ErrorMessage)

        writer.WriteStartElement("ClaimantRepresentative")
        ' PaymentMoreRequested exists only at or below the release 1 thresholds; the argument is
        ' true when the request was exactly 1000, which writes "0".
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion <= gRapidRelease_1_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion <= gRapidRelease_1_ProcessVersion_ELPL) Then
            If pInterimMinAmountRequested = True Then
                writer.WriteAttributeString("PaymentMoreRequested", "0")
            Else
                writer.WriteAttributeString("PaymentMoreRequested", "1")
            End If
        End If

        ' The same company setup check as the claim build. It runs after the start element is
        ' written, but a throw here discards the whole document anyway.
        If gYourCompanyOrgID.Trim.Trim = "" Then
            Throw New Exception("Please setup up Company Address Details using the Tools Menu")
        End If


        If thisUser.Forename = Nothing OrElse thisUser.Forename.Trim = "" Then
            Throw New Exception("Fee Earner Forename is required")
        End If

        If thisUser.Forename = Nothing OrElse thisUser.Forename.Trim = "" Then
            Throw New Exception("Fee Earner Forename is required")
        End If

        If thisUser.Surname = Nothing OrElse thisUser.Surname.Trim = "" Then
            Throw New Exception("Fee Earner Surname is required")
        End If

        If thisUser.WorkPhone = Nothing OrElse thisUser.WorkPhone.Trim = "" Then
            Throw New Exception("Fee Earner Work Phone number is required")
        End If

        Dim YourCompanyDetails As New BasicOrgDetails
        ' Only the company name is checked; WriteCompanyDetailsV2XMLNode then writes no company
        ' name or address, only contact attributes.
        YourCompanyDetails = New SOLMELIN.Org With {.ID = gYourCompanyOrgID}.GetOrgDetails(gConn, False)

        If YourCompanyDetails.Name = Nothing OrElse YourCompanyDetails.Name.Trim = "" Then
            Throw New Exception("Company Name is required")
        End If

        WriteCompanyDetailsV2XMLNode(YourCompanyDetails.HouseID, YourCompanyDetails.Street1, YourCompanyDetails.Street2, YourCompanyDetails.Town, YourCompanyDetails.County, YourCompanyDetails.Country, YourCompanyDetails.Postcode, YourCompanyDetails.Name, thisUser.Forename, thisUser.MiddleName, thisUser.Surname, pCase.ID.ToString, thisUser.EmailAddress, thisUser.WorkPhone)

        'R3 amendment after pilot
        If pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion Then
            ' MedCoCase follows CompanyDetails inside ClaimantRepresentative for subtype A above
            ' release 3; it can throw if a soft-tissue MedCo case lacks its ID.
            WriteMedCoCaseXMLNode()
        End If

        writer.WriteEndElement()
        YourCompanyDetails = Nothing
    End Sub

    ''' <summary>
    ''' Writes ClaimantRepresentative for the stage 2 pack. Contact attributes go straight onto the
    ''' element, with no CompanyDetails child and no firm record lookup beyond the setup check.
    ''' </summary>
    Private Sub WriteClaimantRepresentativeS2SPFXMLNode()
        Dim thisUser As New User
        thisUser.ID = pCase.FeeEarnerID
        Dim ErrorMessage As Integer = 0
        thisUser.GetDetails(gConn, False, False, gAppVersionNumber, ErrorMessage)

        writer.WriteStartElement("ClaimantRepresentative")

        If gYourCompanyOrgID.Trim.Trim = "" Then
            Throw New Exception("Please setup up Company Address Details using the Tools Menu")
        End If


        If thisUser.Forename = Nothing OrElse thisUser.Forename.Trim = "" Then
            Throw New Exception("Fee Earner Forename is required")
        End If

        If thisUser.Forename = Nothing OrElse thisUser.Forename.Trim = "" Then
            Throw New Exception("Fee Earner Forename is required")
        End If

        If thisUser.Surname = Nothing OrElse thisUser.Surname.Trim = "" Then
            Throw New Exception("Fee Earner Surname is required")
        End If

        If thisUser.WorkPhone = Nothing OrElse thisUser.WorkPhone.Trim = "" Then
            Throw New Exception("Fee Earner Work Phone number is required")
        End If

        ' Attributes are written only when non-empty. Forename, surname and work phone were
        ' checked above, so here only the middle name and email can be left out.
        If thisUser.Forename <> Nothing AndAlso thisUser.Forename <> "" Then
            writer.WriteAttributeString("ContactName", thisUser.Forename)
        End If

        If thisUser.MiddleName <> Nothing AndAlso thisUser.MiddleName <> "" Then
            writer.WriteAttributeString("ContactMiddleName", thisUser.MiddleName)
        End If

        If thisUser.Surname <> Nothing AndAlso thisUser.Surname <> "" Then
            writer.WriteAttributeString("ContactSurname", thisUser.Surname)

        End If

        ' ToString on the case ID is never Nothing, so ReferenceNumber is written whenever the
        ' ID's text is non-empty.
        If pCase.ID.ToString <> Nothing Then
            If pCase.ID.ToString <> "" Then
                writer.WriteAttributeString("ReferenceNumber", pCase.ID.ToString)
            End If
        End If

        If thisUser.WorkPhone <> Nothing AndAlso thisUser.WorkPhone <> "" Then
            writer.WriteAttributeString("TelephoneNumber", thisUser.WorkPhone)
        End If

        If thisUser.EmailAddress <> Nothing AndAlso thisUser.EmailAddress <> "" Then
            writer.WriteAttributeString("EmailAddress", thisUser.EmailAddress)
        End If

        'R3 amendment after pilot
        If pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion Then
            ' Written after the contact attributes because an element child must follow all of the
            ' parent's attributes.
            WriteMedCoCaseXMLNode()
        End If

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Writes one DefendantDetails element for each defendant marked primary, checking the
    ''' MIB-related fields for uninsured ones. Each element is filled from pDefendant, pDefInsurance
    ''' and pDVehicle, and the loop item supplies only the uninsured details.
    ''' </summary>
    Private Sub WriteDefendantDetailsXMLNode()
        Dim HasPrimaryDef As Boolean = False
        ' Every primary defendant is written, so two primary defendants give two DefendantDetails
        ' elements with the same name, address and policy data.
        For Each thisDef As DefendantInfo In pCase.Defendants
            If thisDef.PrimaryDefendant = True Then
                HasPrimaryDef = True
                ' An uninsured defendant ("Y") also needs an approximate age, a description and
                ' how the details were obtained; every primary defendant needs a policy number.
                If thisDef.Uninsured = "Y" Then
                    ' Any age below 1 is rejected, which covers both an age left at 0 and a
                    ' negative entry such as -3.
                    If thisDef.ApproxAge = 0 OrElse thisDef.ApproxAge < 1 Then
                        Throw New Exception("For MIB Claims, the Defendant's Approx Age is required. Also check that it's not entered as a negative number")
                    End If
                    If thisDef.Description = Nothing OrElse thisDef.Description.Trim = "" Then
                        Throw New Exception("For MIB Claims, the Defendant's Description is required")
                    End If
                    If thisDef.HowDetailsObtained = Nothing OrElse thisDef.HowDetailsObtained.Trim = "" Then
                        Throw New Exception("For MIB Claims, how the defendant's details were obtained is required")
                    End If
                    If pDefInsurance.PolicyNumber = Nothing OrElse pDefInsurance.PolicyNumber.Trim = "" Then
                        Throw New Exception("Defendant's Insurance Policy Number is required")
                    End If
                Else
                    If pDefInsurance.PolicyNumber = Nothing OrElse pDefInsurance.PolicyNumber.Trim = "" Then
                        Throw New Exception("Defendant's Insurance Policy Number is required")
                    End If
                End If

                writer.WriteStartElement("DefendantDetails")

                ' FormSubs.IsCorporate decides from the title alone; "B" marks a business
                ' defendant and "P" a person, and the same test later picks company or personal
                ' details.
                If FormSubs.IsCorporate(pDefendant.Title) Then
                    writer.WriteAttributeString("DefendantStatus", "B")
                    'Added afte R1.1 Release Note
                Else
                    writer.WriteAttributeString("DefendantStatus", "P")
                End If

                If thisDef.Uninsured = "Y" Then
                    ' These three attributes appear only for uninsured defendants, whose fields
                    ' were checked above; the age is written as a plain integer.
                    writer.WriteAttributeString("DefedantAge", thisDef.ApproxAge.ToString)
                    writer.WriteAttributeString("DefendandDescription", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisDef.Description)))
                    writer.WriteAttributeString("DefendantDetailsObtained", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisDef.HowDetailsObtained)))

                End If

                ' For a corporate motor defendant the surname field holds the driver's name, so it
                ' is sent as DefDriverName.
                If pCase.CaseSubType = "A" AndAlso FormSubs.IsCorporate(pDefendant.Title) Then
                    writer.WriteAttributeString("DefDriverName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pDefendant.Surname)))
                End If
                ' The policy number is always written; the checks above guarantee it is not blank.
                writer.WriteAttributeString("PolicyNumberReference", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pDefInsurance.PolicyNumber)))
                ' A person defendant gets PersonalDetails with no title type, sex or date of birth
                ' rules beyond those WritePersonalDetailsXMLNode applies to the "Defendant"
                ' entity.
                If Not FormSubs.IsCorporate(pDefendant.Title) Then
                    WritePersonalDetailsXMLNode("Defendant", pDefendant.HouseID, pDefendant.Street1, pDefendant.Street2, pDefendant.Town, pDefendant.County, pDefendant.Country, pDefendant.Postcode, pDefendant.MiddleName, pDefendant.Gender, pDefendant.Surname, pDefendant.Title, pDefendant.Forename, pDefendant.DateofBirth)
                End If

                If pCase.CaseSubType = "A" Then
                    ' Make and Model are passed trimmed; a missing value is passed as an empty string.
                    WriteVehicleXMLNode("Defendant Vehicle", "Vehicle", pDVehicle.EngineSize, If(pDVehicle.Make, "").Trim, pDVehicle.Registration, pDVehicle.Colour, If(pDVehicle.Model, "").Trim)
                End If
                ' Runs for every subtype; the insurer must have both alternative IDs on its org
                ' record, or the build stops.
                WriteInsurerInformationFoundXMLNode("InsurerInformation", pDefInsurance.InsuranceCompanyID)

                If FormSubs.IsCorporate(pDefendant.Title) Then
                    ' For a corporate defendant the company name is built from Forename and
                    ' MiddleName joined by a space. False means the Address is always written and
                    ' no contact or BranchName attributes are.
                    WriteCompanyDetailsXMLNode(False, pDefendant.HouseID, pDefendant.Street1, pDefendant.Street2, pDefendant.Town, pDefendant.County, pDefendant.Country, pDefendant.Postcode, pDefendant.Forename & " " & pDefendant.MiddleName, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                End If
                writer.WriteEndElement()
            End If
        Next
        ' Reaching here without any primary defendant means no DefendantDetails element was
        ' written, so the build is stopped rather than sending a claim with no defendant.
        If HasPrimaryDef = False Then
            Throw New Exception("At least one Primary Defendant Required. Please Tick Wholly Partly Responsible on the Defendant Details")
        End If
    End Sub

    ''' <summary>
    ''' Writes ClaimantDetails with the NI number or the reason for its absence, occupation, the
    ''' child claim flag, version-specific references and periods, then PersonalDetails and, for
    ''' motor claims, the client's vehicle.
    ''' </summary>
    Private Sub WriteClaimantDetailsXMLNode()

        writer.WriteStartElement("ClaimantDetails")

        ' At least one of NI number and reason must be non-blank. For example, an empty NI number
        ' with reason "Not issued" passes and writes NINComment.
        If (pClient.NINumber = Nothing OrElse pClient.NINumber.Trim = "") And (pClient.ReasonNoNINumber = Nothing OrElse pClient.ReasonNoNINumber.Trim = "") Then
            Throw New Exception("NI Number or Reason Why No NI Number required")
        End If

        If String.IsNullOrEmpty(pClient.Profession) Then
            Throw New Exception("Occupation/Profession required")
        End If

        ' Above release 3, a motor claim needs an ASK CUE PI reference, and the literal "ASKCUEPI"
        ' counts as not entered. The Or still evaluates the second test for a Nothing reference,
        ' but VB string comparison treats Nothing as empty, so it does not throw.
        If pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion AndAlso (String.IsNullOrEmpty(pCase.ASKCUEPIReference) Or pCase.ASKCUEPIReference = "ASKCUEPI") Then
            Throw New Exception("ASK CUE PI Reference Required. Please provide in other information tab.")
        End If

        Dim IsMinor As String
        If pClient.FriendReason = "Minor" Then
            IsMinor = "1"
        Else
            IsMinor = "0"
        End If


        ' Exactly one of NINComment and NationalInsuranceNumber is written: the reason when the NI
        ' number is blank, otherwise the number, which is written unchanged.
        If pClient.NINumber = Nothing OrElse pClient.NINumber.Trim = "" Then
            writer.WriteAttributeString("NINComment", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pClient.ReasonNoNINumber)))
        Else
            writer.WriteAttributeString("NationalInsuranceNumber", pClient.NINumber)
        End If

        writer.WriteAttributeString("Occupation", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pClient.Profession)))

        writer.WriteAttributeString("ChildClaim", IsMinor)

        ' The reference is sent as an attribute only on this path; for other cases
        ' WriteLiabilityFundingXMLNode appends it to the comments instead.
        If pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion Then
            writer.WriteAttributeString("AskCUEPIReference", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ASKCUEPIReference)))
        End If

        ' Subtype DB adds the employment and exposure periods; the exposure period comes from
        ' pAccident, so that field must be set for DB claims.
        If pCase.CaseSubType = "DB" Then
            writer.WriteAttributeString("EmploymentPeriod", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pClient.EmploymentPeriod)))
            writer.WriteAttributeString("ExposurePeriod", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.PeriodOfExposure)))
        End If

        ' The "Client" entity gets sex (motor only), title type and date of birth rules in
        ' WritePersonalDetailsXMLNode.
        WritePersonalDetailsXMLNode("Client", pClient.HouseID, pClient.Street1, pClient.Street2, pClient.Town, pClient.County, pClient.Country, pClient.Postcode, pClient.MiddleName, pClient.Gender, pClient.Surname, pClient.Title, pClient.Forename, pClient.DateofBirth)

        If pCase.CaseSubType = "A" Then
            ' Only the registration is passed for the client's vehicle; Nothing for the engine
            ' size is 0, so no EngineSize is written.
            WriteVehicleXMLNode("Client Vehicle", "Vehicle", Nothing, Nothing, pClient.Registration, Nothing, Nothing)
        End If

        writer.WriteEndElement() 'claimantdetails

    End Sub

    ''' <summary>
    ''' Writes ReferralSourceInfo with the referral source code and the extra fields each code
    ''' needs: CMC name and authorisation number for "R", website for "W", free-text source for "O".
    ''' </summary>
    Private Sub WriteReferralSourceInfoXMLNode()
        writer.WriteStartElement("ReferralSourceInfo")

        ' A blank referral source stops the build; any other value is written as it stands, and
        ' codes other than R, W and O add no further attributes.
        If pCase.ReferralSource = Nothing Then
            Throw New Exception("Referral Source required. Please provide in the Other Info Tab")
        End If

        writer.WriteAttributeString("ReferralSource", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralSource.ToString)))

        ' The "R" code needs both CMC fields; a missing one stops the build before either is
        ' written.
        If pCase.ReferralSource = "R" Then
            If String.IsNullOrEmpty(pCase.ReferralCMCName) Then
                Throw New Exception("Referral CMC Company Name required")
            End If
            If String.IsNullOrEmpty(pCase.ReferralMOJCMCAuthNo) Then
                Throw New Exception("Referral MOJ CMC Authorisation Number required")
            End If
            writer.WriteAttributeString("CMCName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralCMCName)))
            writer.WriteAttributeString("MOJCMCAuthorisationNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralMOJCMCAuthNo)))
        End If

        If pCase.ReferralSource = "W" Then
            If String.IsNullOrEmpty(pCase.ReferralSourceWebsite) Then
                Throw New Exception("Referral Source Website required")
            End If
            writer.WriteAttributeString("ReferralSourceWebsite", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralSourceWebsite)))
        End If

        If pCase.ReferralSource = "O" Then
            If String.IsNullOrEmpty(pCase.ReferralSourceSource) Then
                Throw New Exception("Referral Source Source required")
            End If
            writer.WriteAttributeString("ReferralSourceSource", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralSourceSource)))

        End If

        writer.WriteEndElement()


    End Sub


    ''' <summary>
    ''' Writes CompanyDetails. The name and the non-empty contact, reference, phone, email and
    ''' policy number values go in as attributes; then either an Address child or a BranchName
    ''' attribute, depending on the version and on whether this is the claimant representative's
    ''' node.
    ''' </summary>
    Private Sub WriteCompanyDetailsXMLNode(pClaimsRepresentativeNode As Boolean, pHouseID As String, pStreet1 As String, pStreet2 As String, pCity As String, pCounty As String, pCountry As String, pPostcode As String, pCompanyName As String, pContactName As String, pContactMiddleName As String, pContactSurname As String, pReferenceNumber As String, pEmailAddress As String, pTelephoneNumber As String, pPolicyNumber As String)
        writer.WriteStartElement("CompanyDetails")
        ' CompanyName is always written, even when empty; each caller checks the name beforehand
        ' except the corporate defendant path.
        writer.WriteAttributeString("CompanyName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCompanyName)))

        ' A VB string compared with <> Nothing is false for both Nothing and "", so the empty
        ' values are skipped.
        If pContactName <> Nothing AndAlso pContactName <> "" Then
            writer.WriteAttributeString("ContactName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactName)))
        End If
        If pContactMiddleName <> Nothing AndAlso pContactMiddleName <> "" Then
            writer.WriteAttributeString("ContactMiddleName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactMiddleName)))
        End If

        If pContactSurname <> Nothing AndAlso pContactSurname <> "" Then
            writer.WriteAttributeString("ContactSurname", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactSurname)))

        End If

        If pReferenceNumber <> Nothing AndAlso pReferenceNumber <> "" Then
            writer.WriteAttributeString("ReferenceNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pReferenceNumber)))
        End If

        If pTelephoneNumber <> Nothing AndAlso pTelephoneNumber <> "" Then
            writer.WriteAttributeString("TelephoneNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pTelephoneNumber)))
        End If

        If pEmailAddress <> Nothing AndAlso pEmailAddress <> "" Then
            writer.WriteAttributeString("EmailAddress", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pEmailAddress)))
        End If

        If pPolicyNumber <> Nothing AndAlso pPolicyNumber <> "" Then
            writer.WriteAttributeString("PolicyNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pPolicyNumber)))
        End If

        ' Only the representative's node gets BranchName, and only above the release 5 thresholds,
        ' as the fixed text "[PREFILLED]".
        If pClaimsRepresentativeNode Then

            If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_5_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_5_ProcessVersion_ELPL) Then
                writer.WriteAttributeString("BranchName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray("[PREFILLED]")))
            End If

        End If


        ' Or and OrElse share a precedence level, so this reads as (Not representative OrElse
        ' motor at or below release 5) Or (other subtype at or below its release 5 threshold).
        ' Non-representative nodes always get an Address; the representative's node gets one only
        ' where BranchName above was not written.
        If Not pClaimsRepresentativeNode OrElse (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion <= gRapidRelease_5_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion <= gRapidRelease_5_ProcessVersion_ELPL) Then
            WriteAddressXMLNode(pCompanyName, Nothing, pHouseID, pStreet1, pStreet2, pCity, pCounty, pCountry, pPostcode)
        End If
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Writes CompanyDetails with only the non-empty contact name parts, reference, phone and
    ''' email; the address and company name parameters are not written.
    ''' </summary>
    Private Sub WriteCompanyDetailsV2XMLNode(pHouseID As String, pStreet1 As String, pStreet2 As String, pCity As String, pCounty As String, pCountry As String, pPostcode As String, pCompanyName As String, pContactName As String, pContactMiddleName As String, pContactSurname As String, pReferenceNumber As String, pEmailAddress As String, pTelephoneNumber As String)
        writer.WriteStartElement("CompanyDetails")

        If pContactName <> Nothing AndAlso pContactName <> "" Then
            writer.WriteAttributeString("ContactName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactName)))
        End If
        If pContactMiddleName <> Nothing AndAlso pContactMiddleName <> "" Then
            writer.WriteAttributeString("ContactMiddleName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactMiddleName)))
        End If

        If pContactSurname <> Nothing AndAlso pContactSurname <> "" Then
            writer.WriteAttributeString("ContactSurname", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactSurname)))

        End If

        If pReferenceNumber <> Nothing AndAlso pReferenceNumber <> "" Then
            writer.WriteAttributeString("ReferenceNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pReferenceNumber)))
        End If

        If pTelephoneNumber <> Nothing AndAlso pTelephoneNumber <> "" Then
            writer.WriteAttributeString("TelephoneNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pTelephoneNumber)))
        End If

        If pEmailAddress <> Nothing AndAlso pEmailAddress <> "" Then
            writer.WriteAttributeString("EmailAddress", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pEmailAddress)))
        End If

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Writes the same attributes as WriteCompanyDetailsV2XMLNode and is called only from the court
    ''' pack build.
    ''' </summary>
    Private Sub WriteCompanyDetailsV3XMLNode(pHouseID As String, pStreet1 As String, pStreet2 As String, pCity As String, pCounty As String, pCountry As String, pPostcode As String, pCompanyName As String, pContactName As String, pContactMiddleName As String, pContactSurname As String, pReferenceNumber As String, pEmailAddress As String, pTelephoneNumber As String)
        writer.WriteStartElement("CompanyDetails")

        If pContactName <> Nothing AndAlso pContactName <> "" Then
            writer.WriteAttributeString("ContactName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactName)))
        End If
        If pContactMiddleName <> Nothing AndAlso pContactMiddleName <> "" Then
            writer.WriteAttributeString("ContactMiddleName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactMiddleName)))
        End If

        If pContactSurname <> Nothing AndAlso pContactSurname <> "" Then
            writer.WriteAttributeString("ContactSurname", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pContactSurname)))

        End If

        If pReferenceNumber <> Nothing AndAlso pReferenceNumber <> "" Then
            writer.WriteAttributeString("ReferenceNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pReferenceNumber)))
        End If

        If pTelephoneNumber <> Nothing AndAlso pTelephoneNumber <> "" Then
            writer.WriteAttributeString("TelephoneNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pTelephoneNumber)))
        End If

        If pEmailAddress <> Nothing AndAlso pEmailAddress <> "" Then
            writer.WriteAttributeString("EmailAddress", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pEmailAddress)))
        End If

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Writes an Address element after checking the fields. It splits the house ID into a number or
    ''' a name, and passes free text through the UTF-8 round trip except City, which is written
    ''' directly.
    ''' </summary>
    Private Sub WriteAddressXMLNode(pEntity As String, pOrgID As String, pHouseID As String, pStreet1 As String, pStreet2 As String, pCity As String, pCounty As String, pCountry As String, pPostcode As String)
        ' House ID and street checks are skipped only when the org ID equals gMIBOrgID.
        ' WriteInsuranceCompanyInformatiionXMLNode passes the company ID here, and other callers
        ' pass Nothing.
        If pOrgID <> gMIBOrgID Then
            If pHouseID = Nothing OrElse pHouseID.Trim = "" Then
                Throw New Exception(pEntity & ": House ID or House Number is required" & If(pOrgID = Nothing, "", " for " & pOrgID))
            Else
                ' House ID and Street1 may have at most 25 characters; a 26-character street such
                ' as "Upper Long Meadow Crescent" stops the build with a request to shorten it.
                If pHouseID.Length > 25 Then
                    Throw New Exception(pEntity & ": House ID or House Number '" & pHouseID & "' is too long. Please shorten to 25 characters for " & pOrgID)
                End If
            End If

            If pStreet1 = Nothing OrElse pStreet1.Trim = "" Then
                Throw New Exception(pEntity & ": Street is required for " & pOrgID)
            Else
                If pStreet1.Length > 25 Then
                    Throw New Exception(pEntity & ": Street1 '" & pStreet1 & "' is too long. Please shorten to 25 characters for " & pOrgID)
                End If
            End If
        End If


        ' Town and country are required for every address, including the gMIBOrgID one.
        If pCity = Nothing OrElse pCity.Trim = "" Then
            Throw New Exception(pEntity & ": Town is required for " & pOrgID)
        End If

        If pCountry = Nothing OrElse pCountry.Trim = "" Then
            Throw New Exception(pEntity & ": Country is required for " & pOrgID)
        End If

        Dim HouseNum As String
        Dim HouseName As String
        Dim AddressType As String = "A"
        ' A numeric house ID such as "12" is sent as HouseNumber; anything else, such as "12A" or
        ' "Rose Cottage", is sent as HouseName. An empty ID (allowed for gMIBOrgID) writes
        ' neither.
        If IsNumeric(pHouseID) Then
            HouseNum = pHouseID
            HouseName = ""
        Else
            HouseNum = ""
            HouseName = pHouseID
        End If

        writer.WriteStartElement("Address")
        writer.WriteAttributeString("AddressType", AddressType)
        If HouseName <> Nothing AndAlso HouseName.Trim <> "" Then
            writer.WriteAttributeString("HouseName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(HouseName)))
        End If
        If HouseNum <> Nothing AndAlso HouseNum.Trim <> "" Then
            writer.WriteAttributeString("HouseNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(HouseNum)))
        End If
        ' Street1 is always written, even when empty, which can only happen on the gMIBOrgID path.
        writer.WriteAttributeString("Street1", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pStreet1)))
        If pStreet2 <> Nothing AndAlso pStreet2.Trim <> "" Then
            writer.WriteAttributeString("Street2", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pStreet2)))
        End If
        writer.WriteAttributeString("City", pCity)

        If pCounty <> Nothing AndAlso pCounty.Trim <> "" Then
            writer.WriteAttributeString("County", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCounty)))
        End If
        ' Country is always written; the check above makes it non-blank.
        writer.WriteAttributeString("Country", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCountry)))
        If pPostcode <> Nothing AndAlso pPostcode.Trim <> "" Then
            writer.WriteAttributeString("PostCode", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pPostcode)))
        End If
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Writes PersonalDetails for the entity named by pEntity. "Client", "Defendant" and "Other
    ''' Party" each switch rules on and off: sex, title type and date of birth. The Address child
    ''' comes last.
    ''' </summary>
    Private Sub WritePersonalDetailsXMLNode(pEntity As String, pHouseID As String, pStreet1 As String, pStreet2 As String, pCity As String, pCounty As String, pCountry As String, pPostcode As String, pMiddlename As String, pGender As String, pSurname As String, pTitle As String, pName As String, pDateOfBirth As Date)
        ' Surname is the only name part checked here; Name is written even when the forename is
        ' empty.
        If pSurname = Nothing OrElse pSurname.Trim = "" Then
            Throw New Exception(pEntity & ": Surname is required")
        End If

        writer.WriteStartElement("PersonalDetails")

        ' Nothing <> "" is false in VB, so a missing middle name is skipped. Longer names are cut
        ' to 25 characters without an error, so a 30-character middle name sends its first 25.
        If pMiddlename <> "" Then
            If pMiddlename.Length > 25 Then
                pMiddlename = pMiddlename.Substring(0, 25)
            End If
            writer.WriteAttributeString("MiddleName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pMiddlename)))
        End If

        ' Sex is written for motor claims except for other parties and witnesses, with anything
        ' other than "M" or "F", including an empty value, sent as "N".
        If pCase.CaseSubType = "A" AndAlso pEntity <> "Other Party" Then
            'N = Not specified
            'BUG 5782
            Select Case pGender
                Case "M"
                    writer.WriteAttributeString("Sex", "M")
                Case "F"
                    writer.WriteAttributeString("Sex", "F")
                Case Else
                    writer.WriteAttributeString("Sex", "N")
            End Select

        End If

        ' Defendants get no TitleType or OtherTitle; clients and other parties do.
        If pEntity <> "Defendant" Then
            Dim TitleType As String
            ' The title is trimmed and upper-cased before matching, so " mrs " gives "2". Any
            ' other title, such as "Dr", gives "5" and is also sent trimmed as OtherTitle.
            Select Case If(pTitle, "").Trim.ToUpper
                Case "MR"
                    TitleType = "1"
                Case "MRS"
                    TitleType = "2"
                Case "MS"
                    TitleType = "3"
                Case "MISS"
                    TitleType = "4"
                Case Else
                    TitleType = "5"
                    ' The empty check sits in the fallback branch because a blank title matches
                    ' none of the four cases; it throws before anything of the title is written.
                    If pTitle = Nothing OrElse String.IsNullOrWhiteSpace(pTitle) Then
                        Throw New Exception(pEntity & ": Title is required. Use NA if Not Available or Not Applicable")
                    End If
                    writer.WriteAttributeString("OtherTitle", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pTitle.Trim)))
            End Select

            writer.WriteAttributeString("TitleType", TitleType)
        End If

        writer.WriteAttributeString("Surname", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pSurname)))
        writer.WriteAttributeString("Name", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pName)))

        If pEntity = "Client" Then
            ' Nothing for a Date is its default value, so the date of birth is sent only for
            ' clients with a date set, formatted as yyyy-MM-dd.
            If pDateOfBirth <> Nothing Then
                writer.WriteAttributeString("DateOfBirth", pDateOfBirth.ToString("yyyy-MM-dd"))
            End If
        End If

        ' The address is checked with the same entity name, so its error messages say which person
        ' is missing the data.
        WriteAddressXMLNode(pEntity, Nothing, pHouseID, pStreet1, pStreet2, pCity, pCounty, pCountry, pPostcode)

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Writes a vehicle element under the name the caller gives ("Vehicle" or
    ''' "VihicleInformation"), after checks that depend on the case's client status. Make and model
    ''' are cut to 14 and 30 characters.
    ''' </summary>
    Private Sub WriteVehicleXMLNode(pEntity As String, pNodeId As String, pEngineSize As Integer, pMake As String, pVRN As String, pColour As String, pModel As String)
        ' And binds tighter than Or, so checks are skipped for pedestrians, cyclists, and
        ' passengers whose defendant is the driver. The test uses the case's client status for
        ' every vehicle, including the defendant's, other parties' and replacement vehicles.
        If Not (pCase.ClientStatus = "Pedestrian" Or pCase.ClientStatus = "Cyclist" Or pCase.ClientStatus = "Passenger (or on vehicle owned by someone else)" And pCase.DefIsDriver = "Y") Then

            ' Inside this block the passenger-with-defendant-driver case is already excluded, so a
            ' registration is required for every vehicle that reaches here.
            If (pVRN = Nothing OrElse pVRN.Trim = "") And Not (pCase.ClientStatus = "Passenger (or on vehicle owned by someone else)" And pCase.DefIsDriver = "Y") Then
                Throw New Exception(pEntity & ": Vehicle Registration (VRN) is required")
            End If

            ' Despite its name, HasPrimaryDef is set only when a primary defendant is uninsured;
            ' that is what triggers the make, model and colour checks below.
            Dim HasPrimaryDef As Boolean = False
            For Each thisDef As DefendantInfo In pCase.Defendants
                If thisDef.PrimaryDefendant = True Then
                    If thisDef.Uninsured = "Y" Then
                        HasPrimaryDef = True
                        Exit For
                    End If
                End If
            Next

            ' Make, model and colour are required only for the entity named exactly "Defendant
            ' Vehicle"; other entities such as "Defendant Vehicle Owner" skip these checks.
            If HasPrimaryDef AndAlso pEntity = "Defendant Vehicle" Then
                If pMake = Nothing OrElse pMake.Trim = "" Then
                    Throw New Exception(pEntity & ": Make is required")
                End If
                If pModel = Nothing OrElse pModel.Trim = "" Then
                    Throw New Exception(pEntity & ": Model is required")
                End If
                If pColour = Nothing OrElse pColour.Trim = "" Then
                    Throw New Exception(pEntity & ": Colour is required")
                End If
            End If
        End If

        writer.WriteStartElement(pNodeId)
        ' Nothing for an Integer is 0, so both tests only leave out an engine size of 0.
        If pEngineSize <> Nothing AndAlso pEngineSize <> 0 Then
            writer.WriteAttributeString("EngineSize", pEngineSize.ToString)
        End If
        If pMake <> Nothing AndAlso pMake <> "" Then
            ' The length test uses the trimmed make but the cut is taken from the untrimmed text
            ' and then trimmed. A 20-character make with no outer spaces sends its first 14
            ' characters.
            If pMake.Trim.Length > 14 Then
                pMake = pMake.Substring(0, 14)
            End If
            writer.WriteAttributeString("Make", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pMake.Trim)))
        End If
        If pVRN <> Nothing AndAlso pVRN <> "" Then
            writer.WriteAttributeString("VRN", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pVRN)))
        End If
        If pColour <> Nothing AndAlso pColour <> "" Then
            writer.WriteAttributeString("Color", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pColour)))
        End If
        If pModel <> Nothing AndAlso pModel <> "" Then
            ' Same approach as the make, with a 30-character limit for the model.
            If pModel.Trim.Length > 30 Then
                pModel = pModel.Substring(0, 30)
            End If
            writer.WriteAttributeString("Model", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pModel.Trim)))
        End If
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Writes the defendant insurer element from the org record for pInsurerID. The record's name
    ''' and both alternative IDs must be present; they become InsurerName, InsurerOrganizationID and
    ''' InsurerOrganizationPath.
    ''' </summary>
    Private Sub WriteInsurerInformationFoundXMLNode(pNodeId As String, pInsurerID As String)
        ' Trim is called on the ID directly, so callers must pass a non-Nothing value; a blank one
        ' stops the build.
        If pInsurerID.Trim = "" Then
            Throw New Exception("Defendant's Insurer Details are required")
        End If

        Dim CompanyDetails As BasicOrgDetails
        CompanyDetails = New SOLMELIN.Org With {.ID = pInsurerID}.GetOrgDetails(gConn, False)

        If CompanyDetails.Name = Nothing OrElse CompanyDetails.Name.Trim = "" Then
            Throw New Exception("Defendant's  Insurance Company Name is required")
        End If

        If CompanyDetails.AlternativeID = Nothing OrElse CompanyDetails.AlternativeID.Trim = "" Then
            Throw New Exception("Defendant's Insurance Alterntive ID is required. Please select an Insurer that's on the Claims Portal Database")
        End If

        If CompanyDetails.AlternativeID2 = Nothing OrElse CompanyDetails.AlternativeID2.Trim = "" Then
            Throw New Exception("Defendant's  Insurance Alternative ID2 is required. Please select an Insurer that's on the Claims Portal Database")
        End If

        writer.WriteStartElement(pNodeId)
        writer.WriteAttributeString("InsurerOrganizationID", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(CompanyDetails.AlternativeID)))

        ' The insurer type depends on whether any primary defendant is uninsured, not on the
        ' insurer passed in.
        Dim IsUninsured As Boolean = False
        For Each thisDef As DefendantInfo In pCase.Defendants
            If thisDef.PrimaryDefendant And thisDef.Uninsured = "Y" Then
                IsUninsured = True
                Exit For
            End If
        Next

        ' InsurerType is written only for motor claims: "M" when a primary defendant is uninsured,
        ' otherwise "I".
        If pCase.CaseSubType = "A" Then
            Dim InsurerType As String
            If IsUninsured Then
                InsurerType = "M"
            Else
                InsurerType = "I"
            End If
            writer.WriteAttributeString("InsurerType", InsurerType)
        End If

        writer.WriteAttributeString("InsurerOrganizationPath", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(CompanyDetails.AlternativeID2)))
        writer.WriteAttributeString("InsurerName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(CompanyDetails.Name)))
        writer.WriteEndElement()
        CompanyDetails = Nothing
    End Sub

    ''' <summary>
    ''' Writes MedicalDetails: checks injury, time-off and rehabilitation answers, then writes an
    ''' Injury element, one Hospital element per attended hospital, and a Rehabilitation element.
    ''' </summary>
    Public Sub WriteMedicalDetailsXMLNode()

        Dim DaysOffWork As Integer

        ' Days off are AbsentTo minus AbsentFrom in whole days, so absent from day 1 to day 11
        ' gives 10. A client still off work gets 0 and no end date is used.
        If pCase.TimeOffWork Then
            If pClient.StillOffWork Then
                DaysOffWork = 0 'i.e not entered in TimeOffer
            Else
                Dim pdiff As System.TimeSpan = pClient.AbsentTo.Subtract(pClient.AbsentFrom)
                DaysOffWork = pdiff.Days
            End If
            ' A negative count means the dates were entered the wrong way round; this runs for
            ' every client status.
            If DaysOffWork < 0 Then
                Throw New Exception("""Absent From"" Work date must before before ""Absent To"" Date")
            End If
        End If

        ' A client who owned the vehicle but was not driving skips the injury checks, and later
        ' gets "N/A" as the injury description.
        If Not pCase.ClientStatus = "Vehicle Owner but Not Driving" Then

            If pCase.InjuryDetails = Nothing OrElse pCase.InjuryDetails.Trim = "" Then
                Throw New Exception("Details of the Injuries Sustained required")
            End If
            ' A Date compared with = Nothing is true for the default value, so a medical attention
            ' date that was never set is rejected.
            If pCase.MedicalAttentionSought And pCase.MedicalAttentionDate = Nothing Then
                Throw New Exception("Date Medical Attention Sought required")
            End If
            ' An incident date later than the medical attention date stops the build; the same day
            ' is allowed.
            If pCase.MedicalAttentionSought And pCase.Incident > pCase.MedicalAttentionDate Then
                Throw New Exception("Accident date cannot be before Medical Attention Sought date")
            End If
            ' A client who needed time off and is back at work must have different start and end
            ' dates, since equal dates give 0 days here.
            If pCase.TimeOffWork = True And pClient.StillOffWork = False And DaysOffWork = 0 Then
                Throw New Exception("If Client required Time Off due to injury and is not Still Off Work, the number of days off work is required (Date Absent From and To can't be the same")
            End If
            ' The rehabilitation answer must be Y, N or S; Y needs treatment details, while N or S
            ' need a Y or N rehab-needs answer and, for Y, its details.
            If Not (pCase.RehabRecommended = "Y" Or pCase.RehabRecommended = "N" Or pCase.RehabRecommended = "S") Then
                Throw New Exception("""Has a Medical Professional Recommended Rehabilitation Therapy?"" is required")
            Else
                If pCase.RehabRecommended = "Y" Then
                    If pCase.RehabRecommendedDetails = Nothing OrElse pCase.RehabRecommendedDetails.Trim = "" Then
                        Throw New Exception("Brief details of rehabilitation treatment recommended / provided are required")
                    End If
                ElseIf (pCase.RehabRecommended = "N" Or pCase.RehabRecommended = "S") Then
                    If Not (pCase.RehabNeeds = "Y" Or pCase.RehabNeeds = "N") Then
                        Throw New Exception("""Are you aware of any rehabiliation needs that the claimant has?"" is required")
                    Else
                        If pCase.RehabNeeds = "Y" Then
                            If pCase.RehabNeedsDetails = Nothing OrElse pCase.RehabNeedsDetails.Trim = "" Then
                                Throw New Exception("Full details of rehabiliation needs are required")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        writer.WriteStartElement("MedicalDetails")

        writer.WriteStartElement("Injury")

        ' MedicalAttentionSeeking is always written as "1" or "0"; the first date is added only
        ' when attention was sought and a date is set.
        If pCase.MedicalAttentionSought Then
            writer.WriteAttributeString("MedicalAttentionSeeking", "1")
        Else
            writer.WriteAttributeString("MedicalAttentionSeeking", "0")
        End If

        If pCase.MedicalAttentionSought AndAlso pCase.MedicalAttentionDate <> Nothing Then
            writer.WriteAttributeString("MedicalAttentionFirstDate", pCase.MedicalAttentionDate.ToString("yyyy-MM-dd"))
        End If

        ' Motor claims send four injury flags; DB claims send a different set of five, and the
        ' other subtypes send no injury flags.
        If pCase.CaseSubType = "A" Then

            If pCase.Injury_BoneInjury Then
                writer.WriteAttributeString("BoneInjury", "1")
            Else
                writer.WriteAttributeString("BoneInjury", "0")
            End If

            If pCase.Injury_Whiplash Then
                writer.WriteAttributeString("Whiplash", "1")
            Else
                writer.WriteAttributeString("Whiplash", "0")
            End If

            If pCase.Injury_SoftTissue Then
                writer.WriteAttributeString("SoftTissue", "1")
            Else
                writer.WriteAttributeString("SoftTissue", "0")
            End If

            If pCase.Injury_Other Then
                writer.WriteAttributeString("Other", "1")
            Else
                writer.WriteAttributeString("Other", "0")
            End If
        End If

        If pCase.CaseSubType = "DB" Then

            If pCase.Injury_Respiratory Then
                writer.WriteAttributeString("Respiratory", "1")
            Else
                writer.WriteAttributeString("Respiratory", "0")
            End If

            If pCase.Injury_Deafness Then
                writer.WriteAttributeString("Deafness", "1")
            Else
                writer.WriteAttributeString("Deafness", "0")
            End If

            If pCase.Injury_VibrationInjury Then
                writer.WriteAttributeString("VibrationInjury", "1")
            Else
                writer.WriteAttributeString("VibrationInjury", "0")
            End If

            If pCase.Injury_Dermatitis Then
                writer.WriteAttributeString("Dermatitis", "1")
            Else
                writer.WriteAttributeString("Dermatitis", "0")
            End If

            If pCase.Injury_Other Then
                writer.WriteAttributeString("Other", "1")
            Else
                writer.WriteAttributeString("Other", "0")
            End If

        End If

        ' StillOffWork and TimeOffPeriod appear only when time off was required, and TimeOffPeriod
        ' only when the client is back, using the day count worked out above.
        If pCase.TimeOffWork Then
            writer.WriteAttributeString("TimeOffRequired", "1")
            If pClient.StillOffWork Then
                writer.WriteAttributeString("StillOffWork", "1")
            Else
                writer.WriteAttributeString("StillOffWork", "0")
                writer.WriteAttributeString("TimeOffPeriod", DaysOffWork.ToString)
            End If
        Else
            writer.WriteAttributeString("TimeOffRequired", "0")
        End If

        ' Nights are summed over all hospitals and attendance is set by any hospital with an ID.
        ' For example, stays of 2, 0 and 3 nights give DaysNumber 5.
        Dim NumbersOfNightInHospital As Integer = 0
        Dim HospitalAttendance As String = "0"
        If pCase.CaseHospitals IsNot Nothing Then
            For Each H As CaseHospital In pCase.CaseHospitals
                If H.DaysDetained <> 0 Then NumbersOfNightInHospital = NumbersOfNightInHospital + H.DaysDetained
                If H.HospitalID <> Nothing Then
                    HospitalAttendance = "1"
                End If
            Next
        End If

        If NumbersOfNightInHospital > 0 Then
            writer.WriteAttributeString("OvernightDetention", "1")
            writer.WriteAttributeString("DaysNumber", NumbersOfNightInHospital.ToString)
        Else
            writer.WriteAttributeString("OvernightDetention", "0")
        End If

        If Not pCase.ClientStatus = "Vehicle Owner but Not Driving" Then
            writer.WriteAttributeString("InjurySustainedDescription", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.InjuryDetails)))
        Else
            writer.WriteAttributeString("InjurySustainedDescription", "N/A")
        End If

        ' HospitalAttendance is written after the other Injury attributes and before Injury is
        ' closed, since the Hospital elements follow as siblings.
        writer.WriteAttributeString("HospitalAttendance", HospitalAttendance)

        writer.WriteEndElement() 'injury

        ' Hospitals without an ID are skipped, so the list can mix attended hospitals with entries
        ' that only record nights.
        If HospitalAttendance = "1" Then
            Dim HospitalDetails As New SOLMELIN.Org
            For Each H As CaseHospital In pCase.CaseHospitals
                If H.HospitalID = Nothing Then Continue For
                Dim thisHospitalDetails As BasicOrgDetails
                ' One Org object is reused for every lookup, with its ID changed before each
                ' GetOrgDetails call.
                HospitalDetails.ID = H.HospitalID
                thisHospitalDetails = HospitalDetails.GetOrgDetails(gConn, False)
                If thisHospitalDetails.Name.Trim = "" Then
                    Throw New Exception("Hospital Name is required")
                End If
                If thisHospitalDetails.Postcode.Trim = "" Then
                    Throw New Exception("Hospital Postcode is required")
                End If
                If thisHospitalDetails.SubType = Nothing OrElse thisHospitalDetails.SubType.Trim = "" Then
                    Throw New Exception("Hospital Type (NHS/Private) is required for " & thisHospitalDetails.Name)
                End If
                writer.WriteStartElement("Hospital")
                writer.WriteAttributeString("HospitalName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisHospitalDetails.Name)))
                ' Only the exact sub-type "NHS" gives HospitalType "0"; any other non-blank value,
                ' such as "Private", gives "1".
                If thisHospitalDetails.SubType = "NHS" Then
                    writer.WriteAttributeString("HospitalType", "0")
                Else
                    writer.WriteAttributeString("HospitalType", "1")
                End If
                writer.WriteAttributeString("PostCode", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisHospitalDetails.Postcode)))

                writer.WriteStartElement("HospitalAddress")
                ' AddressLine1 joins the house ID and street with a space, so "12" and "High St"
                ' give "12 High St". Empty street 2, town and county lines are left out.
                writer.WriteAttributeString("AddressLine1", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisHospitalDetails.HouseID & " " & thisHospitalDetails.Street1)))
                If thisHospitalDetails.Street2 <> Nothing AndAlso thisHospitalDetails.Street2.Trim <> "" Then
                    writer.WriteAttributeString("AddressLine2", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisHospitalDetails.Street2)))
                End If
                If thisHospitalDetails.Town <> Nothing AndAlso thisHospitalDetails.Town.Trim <> "" Then
                    writer.WriteAttributeString("AddressLine3", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisHospitalDetails.Town)))
                End If
                If thisHospitalDetails.County <> Nothing AndAlso thisHospitalDetails.County.Trim <> "" Then
                    writer.WriteAttributeString("AddressLine4", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisHospitalDetails.County)))
                End If

                writer.WriteEndElement() 'hospitaladdress
                writer.WriteEndElement() 'hospital
                thisHospitalDetails = Nothing
            Next
            HospitalDetails = Nothing
        End If

        writer.WriteStartElement("Rehabilitation")

        ' Rehabilitation codes: Y gives RehabilitationUndertaken "0" plus the treatment, N gives
        ' "1", S gives "3", and any other value (only possible for owners not driving) gives "3"
        ' with needs "0".
        If pCase.RehabRecommended = "Y" Then
            writer.WriteAttributeString("RehabilitationUndertaken", "0")
            writer.WriteAttributeString("RehabilitationTreatment", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.RehabRecommendedDetails)))
            ' Under Y the rehab-needs answer was not checked above, so needs details are written
            ' only if the answer happens to be "Y".
            If pCase.RehabNeeds = "Y" Then
                writer.WriteAttributeString("RehabilitationNeeds", "1")
                writer.WriteAttributeString("RehabilitationDetails", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.RehabNeedsDetails)))
            Else
                writer.WriteAttributeString("RehabilitationNeeds", "0")
            End If
        ElseIf pCase.RehabRecommended = "N" Or pCase.RehabRecommended = "S" Then
            If pCase.RehabRecommended = "N" Then
                writer.WriteAttributeString("RehabilitationUndertaken", "1")
            Else
                writer.WriteAttributeString("RehabilitationUndertaken", "3")
            End If
            If pCase.RehabNeeds = "Y" Then
                writer.WriteAttributeString("RehabilitationNeeds", "1")
                writer.WriteAttributeString("RehabilitationDetails", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.RehabNeedsDetails)))
            Else
                writer.WriteAttributeString("RehabilitationNeeds", "0")
            End If
        Else
            writer.WriteAttributeString("RehabilitationUndertaken", "3")
            writer.WriteAttributeString("RehabilitationNeeds", "0")
        End If

        writer.WriteEndElement() 'rehabilitation

        writer.WriteEndElement() 'medicaldets

    End Sub

    ''' <summary>
    ''' Writes RepairsAndAlternativeVehicleProvision for motor claims. When the client claims
    ''' vehicle damage, it checks a chain of dependent Y/N answers, then writes Repairs and
    ''' AlternativeVehicleProvision; otherwise it writes only a Repairs element marked "0".
    ''' </summary>
    Private Sub WriteRepairsAndAlternativeVehicleProvisionXMLNode()
        '1.0.9723 XSD Updates & Error Checks
        If pCVehicle.ClientClaimingDamage = "Y" Then

            ' All the checks in this block apply only when the client claims vehicle damage; a
            ' client not claiming passes straight to the short Repairs element.
            If pCVehicle.ClaimThruClientInsurer <> "Y" And pCVehicle.ClaimThruClientInsurer <> "N" Then
                Throw New Exception("If client is claiming damage to their vehicle then ""Is the claim for vehicle damage proceeding through the client's insurer?"" is required")
            End If

            ' The alternative-company answer is needed only when the claim is not through the
            ' client's insurer; answering Y there also requires the case's alternative company ID.
            If pCVehicle.ClaimThruClientInsurer = "N" And Not (pCVehicle.ClaimThruClientAltCompany = "Y" Or pCVehicle.ClaimThruClientAltCompany = "N") Then
                Throw New Exception("If the claim for vehicle damage IS NOT proceeding through the client's insurer then ""If No, is the claim proceeding through an alternative company?"" is required")
            End If

            If pCVehicle.ClaimThruClientAltCompany = "Y" And (pCase.AltCompanyID = Nothing OrElse pCase.AltCompanyID.Trim = "") Then
                Throw New Exception("If the claim for vehicle damage proceeding through an alternative company, then the Alternative Company Details are required")
            End If

            ' A vehicle that is not a total loss needs a repair status and an answer on whether
            ' the defendant's insurer organises repairs; Y also needs the vehicle location and
            ' contact.
            If pCVehicle.TotalLoss = "N" Then
                If pCVehicle.RepairStatus = Nothing OrElse pCVehicle.RepairStatus.Trim = "" Then
                    Throw New Exception("If the vehicle is not a Total Loss, then the Repair Status is required")
                End If
                If pCVehicle.DefInsurerInspectRepair <> "Y" AndAlso pCVehicle.DefInsurerInspectRepair <> "N" Then
                    Throw New Exception("If the vehicle is not a Total Loss, then ""Is the defendant's insurer organising the repairs and/or inspection?"" is required")
                End If
                If pCVehicle.DefInsurerInspectRepair = "Y" Then
                    If pCVehicle.VehicleLocation = Nothing OrElse pCVehicle.VehicleLocation.Trim = "" Then
                        Throw New Exception("If the defendant's insurer organising the repairs and/or inspection, then the Vehicle Location is required")
                    End If
                    If pCVehicle.VehicleLocationContactDetails = Nothing OrElse pCVehicle.VehicleLocationContactDetails.Trim = "" Then
                        Throw New Exception("If the defendant's insurer organising the repairs and/or inspection, then the Vehicle Location Contact details are required")
                    End If
                End If
            End If

            'VELRIDEX.1.1 Amendment
            If pCVehicle.OwnInsurerProvidedVehicle <> "Y" And pCVehicle.OwnInsurerProvidedVehicle <> "N" Then
                Throw New Exception("If client is claiming damage to their vehicle then ""Has the client been provided a vehicle by their insurer"" is required")
            End If

            ' Uses And rather than AndAlso, so pAltVeh is read even when the client's own insurer
            ' provided a vehicle.
            If pCVehicle.OwnInsurerProvidedVehicle = "N" And Not (pAltVeh.AltVehRequired = "Y" Or pAltVeh.AltVehRequired = "N") Then
                Throw New Exception("If client has not been provided a vehicle, ""Does the claimant require the use of an replacement vehicle?"" is required")
            End If

            ' Each later question is needed only when the earlier answer is Y (or, for the
            ' defendant-insurer question, N); provider ID and reference are both required when a
            ' vehicle was provided.
            If pAltVeh.AltVehRequired = "Y" And Not (pAltVeh.AltVehProvided = "Y" Or pAltVeh.AltVehProvided = "N") Then
                Throw New Exception("If client requires the use of an replacement vehicle then ""Has the claimant been provided with the use of an replacement vehicle?"" is required")
            End If

            If pAltVeh.AltVehProvided = "Y" And Not (pAltVeh.HireOngoing = "Y" Or pAltVeh.HireOngoing = "N") Then
                Throw New Exception("If client has been provided with the use of an replacement vehicle, then ""Is the hire still on going?"" is required")
            End If

            If pAltVeh.AltVehRequired = "Y" And pAltVeh.AltVehProvided = "Y" And (pAltVeh.ProviderID = Nothing OrElse pAltVeh.ProviderID.Trim = "") Then
                Throw New Exception("If a replacement vehicle has been provdied, the Provider Details are required")
            End If

            'VELRIDEX.iew.1.0.5 - Removed Name
            If pAltVeh.AltVehRequired = "Y" And pAltVeh.AltVehProvided = "Y" And (pAltVeh.ProviderRef = Nothing OrElse pAltVeh.ProviderRef.Trim = "") Then
                Throw New Exception("Alternative Vehicle Provider Reference is required")
            End If

            If pAltVeh.AltVehRequired = "Y" And pAltVeh.AltVehProvided = "N" And Not (pAltVeh.DefInsProvideAltVeh = "Y" Or pAltVeh.DefInsProvideAltVeh = "N") Then
                Throw New Exception("If client has not been provided with the use of an replacement vehicle, then ""Do you require the defendant's insurer to provide your client with an replacement vehicle?"" is required")
            End If

            ' If the defendant's insurer is to supply the vehicle, its type and a contact name and
            ' phone are needed for the attributes written further down.
            If pAltVeh.AltVehProvided = "N" And pAltVeh.DefInsProvideAltVeh = "Y" Then
                If pAltVeh.VehicleType = Nothing OrElse pAltVeh.VehicleType.Trim = "" Then
                    Throw New Exception("If the defendant's insurer is to provide your client with a replacement vehicle, then the Vehicle Type is required")
                End If
                If pAltVeh.ContactName = Nothing OrElse pAltVeh.ContactName.Trim = "" Then
                    Throw New Exception("If the defendant's insurer is to provide your client with a replacement vehicle, then the contact name is required")
                End If
                If pAltVeh.ContactPhone = Nothing OrElse pAltVeh.ContactPhone.Trim = "" Then
                    Throw New Exception("If the defendant's insurer is to provide your client with a replacement vehicle, then the contact phone is required")
                End If
            End If
        End If


        writer.WriteStartElement("RepairsAndAlternativeVehicleProvision")

        writer.WriteStartElement("Repairs")
        ' The not-claiming branch closes Repairs at once and writes no
        ' AlternativeVehicleProvision; the claiming branch closes Repairs further down before
        ' opening that element.
        If pCVehicle.ClientClaimingDamage <> "Y" Then
            writer.WriteAttributeString("ClaiimingDamageOwnVehicle", "0")
            writer.WriteEndElement()
        Else
            writer.WriteAttributeString("ClaiimingDamageOwnVehicle", "1")

            ' Cover codes map C to "0", F to "1" and T to "2". Any other cover gives "3" with
            ' OtherDetails from the policy type, for example "H" gives "Household" and an unknown
            ' type gives "Other".
            Select Case pClientInsurance.Cover
                Case "C"
                    writer.WriteAttributeString("DetailsOfTheInsurance", "0")
                Case "T"
                    writer.WriteAttributeString("DetailsOfTheInsurance", "2")
                Case "F"
                    writer.WriteAttributeString("DetailsOfTheInsurance", "1")
                Case Else
                    writer.WriteAttributeString("DetailsOfTheInsurance", "3")
                    Select Case pClientInsurance.PolicyType
                        Case "H"
                            writer.WriteAttributeString("OtherDetails", "Household")
                        Case "M"
                            writer.WriteAttributeString("OtherDetails", "Motor")
                        Case "T"
                            writer.WriteAttributeString("OtherDetails", "Travel")
                        Case Else
                            writer.WriteAttributeString("OtherDetails", "Other")
                    End Select
            End Select

            ' ThroughAlternatieCompany is written only when the claim is not through the client's
            ' insurer.
            If pCVehicle.ClaimThruClientInsurer = "Y" Then
                writer.WriteAttributeString("ThroughClaimantInsurer", "1")
            Else
                writer.WriteAttributeString("ThroughClaimantInsurer", "0")
                If pCVehicle.ClaimThruClientAltCompany = "Y" Then
                    writer.WriteAttributeString("ThroughAlternatieCompany", "1")
                Else
                    writer.WriteAttributeString("ThroughAlternatieCompany", "0")
                End If
            End If

            ' TotalLoss Y is sent as "0" and N as "1" with a RepairsPosition. Any other value,
            ' including an empty one, gives "2"; this field is not checked above.
            If pCVehicle.TotalLoss = "Y" Then
                writer.WriteAttributeString("TotalLoss", "0")
            ElseIf pCVehicle.TotalLoss = "N" Then
                writer.WriteAttributeString("TotalLoss", "1")

                ' An unknown repair status falls back to "3", the same code as "Not Known".
                Select Case pCVehicle.RepairStatus
                    Case "Not Known"
                        writer.WriteAttributeString("RepairsPosition", "3")
                    Case "Complete"
                        writer.WriteAttributeString("RepairsPosition", "0")
                    Case "Authorised"
                        writer.WriteAttributeString("RepairsPosition", "1")
                    Case "Not Yet Authorised"
                        writer.WriteAttributeString("RepairsPosition", "2")
                    Case Else
                        writer.WriteAttributeString("RepairsPosition", "3")
                End Select
            Else
                writer.WriteAttributeString("TotalLoss", "2")
            End If

            ' Location and contact are sent only when the defendant's insurer organises repairs;
            ' the checks above guarantee they are non-blank in that case.
            If pCVehicle.DefInsurerInspectRepair = "Y" Then
                writer.WriteAttributeString("DefendantInsInspection", "1")
                writer.WriteAttributeString("Location", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCVehicle.VehicleLocation)))
                writer.WriteAttributeString("ContactDetails", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCVehicle.VehicleLocationContactDetails)))
            Else
                writer.WriteAttributeString("DefendantInsInspection", "0")
            End If

            ' AlternativeCompany is a child of Repairs, so every Repairs attribute has to be
            ' written before it.
            If pCVehicle.ClaimThruClientAltCompany = "Y" Then
                Dim AltCompanyDets As BasicOrgDetails
                AltCompanyDets = New SOLMELIN.Org With {.ID = pCase.AltCompanyID}.GetOrgDetails(gConn, False)
                If AltCompanyDets.Name = Nothing OrElse AltCompanyDets.Name.Trim = "" Then
                    Throw New Exception("Alternative Insurer Company Name is required")
                End If

                writer.WriteStartElement("AlternativeCompany")
                writer.WriteAttributeString("ReferenceNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.AltCompanyRef)))
                writer.WriteAttributeString("TelephoneNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(AltCompanyDets.Phone)))
                writer.WriteAttributeString("CompanyName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(AltCompanyDets.Name)))
                ' The address joins fields with commas and keeps empty parts, so house "12",
                ' street "High St", an empty Street2 and town "Leeds" give "12 High
                ' St,,<district>,Leeds,<county>".
                writer.WriteAttributeString("Address", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(AltCompanyDets.HouseID & " " & AltCompanyDets.Street1 & "," & AltCompanyDets.Street2 & "," & AltCompanyDets.District & "," & AltCompanyDets.Town & "," & AltCompanyDets.County)))
                writer.WriteEndElement()
                AltCompanyDets = Nothing
            End If

            writer.WriteEndElement() 'repairs

            writer.WriteStartElement("AlternativeVehicleProvision")
            ' By this point the check above has forced Y or N, so in practice Y gives
            ' ClaimantEntitled "1" and N gives "0" followed by the replacement vehicle answers.
            If pCVehicle.OwnInsurerProvidedVehicle = Nothing OrElse pCVehicle.OwnInsurerProvidedVehicle = "Y" Then
                writer.WriteAttributeString("ClaimantEntitled", "1")
            Else
                writer.WriteAttributeString("ClaimantEntitled", "0")
                ' AltVehRequired is also Y or N here, because the own-insurer answer was N; N
                ' writes all three AV flags as "0".
                If pAltVeh.AltVehRequired = "N" Then
                    writer.WriteAttributeString("AVRequiredByCL", "0")
                    writer.WriteAttributeString("AVProvided", "0")
                    writer.WriteAttributeString("AVRequiredByCR", "0")
                Else
                    writer.WriteAttributeString("AVRequiredByCL", "1")
                    If pAltVeh.AltVehProvided = "Y" Then
                        writer.WriteAttributeString("AVProvided", "1")
                        writer.WriteAttributeString("AVRequiredByCR", "0")
                        If pAltVeh.HireOngoing = "Y" Then
                            writer.WriteAttributeString("HireNeed", "1")
                        Else
                            writer.WriteAttributeString("HireNeed", "0")
                        End If

                        ' The provider record is checked here rather than above, because it is
                        ' fetched only when a vehicle was provided.
                        Dim AVProviderDets As New BasicOrgDetails
                        AVProviderDets = New SOLMELIN.Org With {.ID = pAltVeh.ProviderID}.GetOrgDetails(gConn, False)
                        If AVProviderDets.Name = Nothing OrElse AVProviderDets.Name.Trim = "" Then
                            Throw New Exception("Replacement Vehicle Provider Company Name is required")
                        End If
                        ' Or and OrElse share a precedence level and run left to right, so the
                        ' build stops when either the house ID or the town is blank.
                        If AVProviderDets.HouseID = Nothing OrElse AVProviderDets.HouseID.Trim = "" Or AVProviderDets.Town = Nothing OrElse AVProviderDets.Town.Trim = "" Then
                            Throw New Exception("Replacement Vehicle Provider Address is required")
                        End If

                        ' The start date is needed for every provided vehicle, and the end date
                        ' only when the hire has ended.
                        If pAltVeh.StartDate = Nothing Then
                            Throw New Exception("Replacement Vehicle Start Date is Required")
                        End If

                        If pAltVeh.HireOngoing = "N" And pAltVeh.EndDate = Nothing Then
                            Throw New Exception("Replacement Vehicle End Date is Required")
                        End If

                        writer.WriteStartElement("Provider")
                        ' ProviderRef can be trimmed directly because the check above already
                        ' rejected a blank value when a vehicle was provided.
                        writer.WriteAttributeString("ReferenceNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAltVeh.ProviderRef.Trim)))
                        writer.WriteAttributeString("ProviderAddress", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(AVProviderDets.HouseID & " " & AVProviderDets.Street1 & "," & AVProviderDets.Street2 & "," & AVProviderDets.District & "," & AVProviderDets.Town & "," & AVProviderDets.County)))
                        writer.WriteAttributeString("StartDate", pAltVeh.StartDate.ToString("yyyy-MM-dd"))
                        writer.WriteAttributeString("ProviderName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(AVProviderDets.Name)))

                        ' Ongoing hire sends the text "Hire ongoing" in place of an end date.
                        If pAltVeh.HireOngoing = "Y" Then
                            writer.WriteAttributeString("EndDate", "Hire ongoing")
                        Else
                            writer.WriteAttributeString("EndDate", pAltVeh.EndDate.ToString("yyyy-MM-dd"))
                        End If

                        ' The replacement vehicle's element sits inside Provider and goes through
                        ' the same client-status checks as the other vehicles.
                        WriteVehicleXMLNode("Alternative Vehicle", "Vehicle", pAltVeh.EngineSize, pAltVeh.Make, pAltVeh.VRN, pAltVeh.Colour, pAltVeh.Model)
                        writer.WriteEndElement() 'provider

                        AVProviderDets = Nothing
                    Else
                        writer.WriteAttributeString("AVProvided", "0")
                        ' When no vehicle was provided, the representative's request for one from
                        ' the defendant's insurer adds the vehicle type and contact details, which
                        ' were checked above.
                        If pAltVeh.DefInsProvideAltVeh = "Y" Then
                            writer.WriteAttributeString("AVRequiredByCR", "1")
                            writer.WriteAttributeString("VehicleType", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAltVeh.VehicleType)))
                            writer.WriteAttributeString("TelephoneNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAltVeh.ContactPhone)))
                            writer.WriteAttributeString("ContactName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAltVeh.ContactName)))
                        Else
                            writer.WriteAttributeString("AVRequiredByCR", "0")
                        End If

                    End If
                End If
            End If
            writer.WriteEndElement() 'altvehprovision
        End If

        writer.WriteEndElement() 'repeirs & altvehprovision

    End Sub

    ''' <summary>
    ''' Writes AccidentData: checks the accident, police, bus and reporting details, then writes
    ''' AccidentDetails with motor-only or employer and public liability attributes and children,
    ''' and a BusCoach element for motor claims.
    ''' </summary>
    Private Sub WriteAccidentDataXMLNode()
        If pCase.CaseSubType = "A" Then

            ' These client status strings are compared exactly as stored, and the same strings
            ' appear in the Select Case below and in WriteVehicleXMLNode, so a change to one must
            ' be made in all three.
            If pCase.ClientStatus = Nothing OrElse pCase.ClientStatus.Trim = "" Then
                Throw New Exception("Client Status (Driver/Passenger/Pedestrian etc..) Required")
            End If

            'Check.Is Seatbelt worn if client is not Pedestrian/Cyclist etc..
            If (Not (pCase.ClientStatus = "Pedestrian" Or pCase.ClientStatus = "Cyclist" Or pCase.ClientStatus = "Vehicle Owner but Not Driving" Or pCase.ClientStatus = "Motrocyclist")) Then
                ' A Nothing seatbelt answer stops the build, while any non-blank answer passes and
                ' is coded further down.
                If pAccident.SeatBeltsWorn = Nothing Then
                    Throw New Exception("Was the Client wearing a Seatbelt is required")
                End If
            End If

        End If

        ' DB claims have no single accident date or time, so those checks and attributes are
        ' skipped for them.
        If pCase.CaseSubType <> "DB" Then

            If pCase.Incident = Nothing Then
                Throw New Exception("Accident Date is required")
            End If
            If pAccident.TimeOfAccident = Nothing OrElse pAccident.TimeOfAccident.Trim = "" Then
                Throw New Exception("Accident Time is required")
            Else
                ' Accepts only two-digit 24-hour times: "09:30" and "23:59" pass, while "9:30",
                ' "24:00" and "09:60" fail.
                Dim Pattern As String = "^([0-1][0-9]|[2][0-3]):([0-5][0-9])$"
                Dim time As New System.Text.RegularExpressions.Regex(Pattern, System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace)
                If Not time.IsMatch(pAccident.TimeOfAccident) Then
                    Throw New Exception("Accident Time must be input as HH:MM in 24 hour clock format.")
                End If

            End If
        End If

        If pAccident.Location = Nothing OrElse pAccident.Location.Trim = "" Then
            Throw New Exception("Accident/Exposure Location is required")
        End If
        If pAccident.AccidentDetails = Nothing OrElse pAccident.AccidentDetails.Trim = "" Then
            Throw New Exception("Accident/Exposure Details are required")
        End If

        ' Accident details longer than 1000 characters stop the build instead of being cut.
        If pAccident.AccidentDetails.Length > 1000 Then
            Throw New Exception("Accident/Exposure Details Too Long. Please limit to 1000 characters")
        End If

        ' Location and town are trimmed and joined with one comma when written, so a total of 99
        ' gives at most 100 characters. For example, a 60-character location plus a 39-character
        ' town gives a 100-character AccidentLocation.
        If pAccident.NearestTown Is Nothing Then
            Throw New Exception("Accident/Exposure Nearest Town is required")
        End If
        If pAccident.Location.Trim.Length + pAccident.NearestTown.Trim.Length > 99 Then
            Throw New Exception("Accident Details and Town are Too Long. Please limit to 100 characters")
        End If

        ' Police details are needed only when someone is recorded as calling the police; a blank
        ' caller skips all four checks.
        If pPoliceDetails.WhoCalledPolice IsNot Nothing AndAlso pPoliceDetails.WhoCalledPolice.Trim <> "" Then
            If pPoliceDetails.PoliceStationID = Nothing OrElse pPoliceDetails.PoliceStationID.Trim = "" Then
                Throw New Exception("Police Station and Officer Details are required")
            End If
            If pPoliceDetails.PoliceRefNo = Nothing OrElse pPoliceDetails.PoliceRefNo.Trim = "" Then
                Throw New Exception("Police Reference Details are required")
            End If

            ' A reference of 21 or more characters stops the build; no cut is made.
            If pPoliceDetails.PoliceRefNo.Length > 20 Then
                Throw New Exception("Police Reference Number too Long. Please shorten to 20 characters")
            End If

            If pPoliceDetails.AttendingOfficerName = Nothing OrElse pPoliceDetails.AttendingOfficerName.Trim = "" Then
                Throw New Exception("Police Reporting Officer Name Details are required")
            End If
        End If

        If pAccident.InvolvedBus Then
            If pCaseBus.VehicleDesc = Nothing OrElse pCaseBus.VehicleDesc.Trim = "" Then
                Throw New Exception("Bus/Coach Description Required if Accident involved Bus/Coach")
            End If
            If pCaseBus.EvidenceAvailable <> "Y" And pCaseBus.EvidenceAvailable <> "N" Then
                Throw New Exception("""Is evidence of travel available?"" is required ")
            Else
                If pCaseBus.EvidenceAvailable = "N" And (pCaseBus.EvidenceWhyNot = Nothing OrElse pCaseBus.EvidenceWhyNot.Trim = "") Then
                    Throw New Exception("Reason why no travel evidence of travel is required")
                End If
            End If
        End If
        ' A reported accident ("Y") needs a record of when and to whom, which is written for
        ' employer and public liability claims further down.
        If pAccident.AccidentReported <> Nothing AndAlso pAccident.AccidentReported = "Y" Then
            If String.IsNullOrEmpty(pAccident.ReportedDateAndWhom) Then
                Throw New Exception("Details of when the accident was reported and to whom required")
            End If
        End If


        writer.WriteStartElement("AccidentData")

        writer.WriteStartElement("AccidentDetails")

        Dim ClientTypeString As String = ""
        Dim ClientIsDriver As Boolean = False

        If pCase.CaseSubType = "A" Then
            ' Client status codes: Driver "0", owner not driving "1", passenger "2", pedestrian
            ' "3", cyclist "4", the motorcyclist status "5", and any other status "6" with
            ' OtherType "Other".
            Select Case pCase.ClientStatus
                Case "Driver"
                    ClientTypeString = "0" 'i.e. Driver
                Case "Vehicle Owner but Not Driving"
                    ClientTypeString = "1" 'i.e. Vehicle Owner (But Not Driving)
                Case "Passenger (or on vehicle owned by someone else)"
                    ClientTypeString = "2" 'i.e. Passenger
                Case "Pedestrian"
                    ClientTypeString = "3" 'i.e. Pedestrian
                Case "Cyclist"
                    ClientTypeString = "4" 'i.e. Cyclist
                Case "Motrocyclist"
                    ClientTypeString = "5" 'i.e. Motorcyclist (Driver or Passenger)
                Case Else
                    ClientTypeString = "6" 'i.e. Other
            End Select

            writer.WriteAttributeString("ClaimantType", ClientTypeString)
            If ClientTypeString = "6" Then
                writer.WriteAttributeString("OtherType", "Other")
            End If
            If pCase.CaseSubType = "A" Then
                ' The occupant count comes from the client's vehicle record and is always written
                ' for motor claims.
                writer.WriteAttributeString("OccupantsNumber", pCVehicle.NoOfOccupants.ToString)
                If pAccident.SeatBeltsWorn = "Y" Then
                    writer.WriteAttributeString("Seatbelt", "1")
                ElseIf pAccident.SeatBeltsWorn = "N" Then
                    writer.WriteAttributeString("Seatbelt", "0")
                Else
                    writer.WriteAttributeString("Seatbelt", "2") 'if not sure to whether seatbelt was worn then there is a new code '2' which is opposite to either a '1 or 0'
                End If

                ' For passengers, the defendant counts as the driver when the defendant vehicle
                ' has no driver ID or its driver ID equals the defendant's ID; ClientIsDriver
                ' stores that result.
                If ClientTypeString = "2" Then 'if passenger
                    If pDVehicle.DriverID = Nothing Or pDVehicle.DriverID = pDefendant.ID Then
                        ClientIsDriver = True
                        writer.WriteAttributeString("DriverIsDefendant", "1")
                    Else
                        ClientIsDriver = False
                        writer.WriteAttributeString("DriverIsDefendant", "0")
                    End If
                End If
            End If
        End If

        If pCase.CaseSubType <> "DB" Then
            ' Date and time are written only for subtypes other than DB, matching the checks
            ' above.
            writer.WriteAttributeString("AccidentDate", pCase.Incident.ToString("yyyy-MM-dd"))
            writer.WriteAttributeString("AccidentTime", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.TimeOfAccident)))
        End If

        ' Location and town are trimmed and joined with a comma, so "High St " and " Leeds" give
        ' "High St,Leeds".
        writer.WriteAttributeString("AccidentLocation", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.Location.Trim & "," & pAccident.NearestTown.Trim)))
        writer.WriteAttributeString("AccidentDescription", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.AccidentDetails)))

        ' Every motor-only attribute of AccidentDetails must be written before the Driver, Owner
        ' and condition children below, because the writer rejects attributes once a child element
        ' has started.
        If pCase.CaseSubType = "A" Then

            If pPoliceDetails.WhoCalledPolice = Nothing OrElse pPoliceDetails.WhoCalledPolice.Trim = "" Then
                writer.WriteAttributeString("PoliceReported", "0")
            Else
                writer.WriteAttributeString("PoliceReported", "1")
            End If

            ' When the passenger's driver is not the defendant, the driver's and owner's details
            ' come from the person record for pDVehicle.DriverID, followed by the defendant
            ' vehicle and insurer.
            If ClientTypeString = "2" And Not ClientIsDriver Then
                Dim DriverDetails As BasicPersonDetails = New BasicPersonDetails()
                DriverDetails = Utilities.GetPersonDetails(gConn, pDVehicle.DriverID)
                If DriverDetails.Surname = Nothing OrElse DriverDetails.Surname.Trim = "" Then
                    Throw New Exception("Defendant's Vehicle Driver Surname is required")
                End If
                writer.WriteStartElement("Driver")
                If DriverDetails.MiddleName <> Nothing AndAlso DriverDetails.MiddleName.Trim <> "" Then
                    writer.WriteAttributeString("MiddleName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(DriverDetails.MiddleName)))
                End If
                writer.WriteAttributeString("Surname", DriverDetails.Surname)
                If DriverDetails.Forename <> Nothing AndAlso DriverDetails.Forename.Trim <> "" Then
                    writer.WriteAttributeString("Name", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(DriverDetails.Forename)))
                End If

                ' The driver's address gets the full address checks, with the entity name in any
                ' error message.
                WriteAddressXMLNode("Defendant's Vehicle Driver", Nothing, DriverDetails.HouseID, DriverDetails.Street1, DriverDetails.Street2, DriverDetails.Town, DriverDetails.County, DriverDetails.Country, DriverDetails.Postcode)

                writer.WriteEndElement() 'driver

                'BUG 1435 Amendment
                DriverDetails = New BasicPersonDetails()
                DriverDetails = Utilities.GetPersonDetails(gConn, pDVehicle.DriverID)
                If DriverDetails.Surname = Nothing OrElse DriverDetails.Surname.Trim = "" Then
                    Throw New Exception("Defendant's Vehicle Owner Surname is required")
                End If

                writer.WriteStartElement("Owner")
                If DriverDetails.MiddleName <> Nothing AndAlso DriverDetails.MiddleName.Trim <> "" Then
                    writer.WriteAttributeString("MiddleName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(DriverDetails.MiddleName)))
                End If
                writer.WriteAttributeString("Surname", DriverDetails.Surname)
                If DriverDetails.Forename <> Nothing AndAlso DriverDetails.Forename.Trim <> "" Then
                    writer.WriteAttributeString("Name", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(DriverDetails.Forename)))
                End If
                WriteAddressXMLNode("Defendant's Vehicle Owner", Nothing, DriverDetails.HouseID, DriverDetails.Street1, DriverDetails.Street2, DriverDetails.Town, DriverDetails.County, DriverDetails.Country, DriverDetails.Postcode)

                writer.WriteEndElement() 'owner


                ' The entity name here is not "Defendant Vehicle", so the make, model and colour
                ' checks for uninsured defendants do not apply.
                WriteVehicleXMLNode("Defendant Vehicle Owner", "Vehicle", pDVehicle.EngineSize, pDVehicle.Make, pDVehicle.Registration, pDVehicle.Colour, pDVehicle.Model)

                ' This uses the policy-and-address insurer node, unlike the ID-based insurer node
                ' in DefendantDetails.
                WriteInsuranceCompanyInformatiionXMLNode("Defendant Insurance", pDefInsurance.InsuranceCompanyID, pDefInsurance.PolicyNumber)
            End If

            ' Weather flags are each "1" or "0". A non-blank other-weather text sets Other to "1"
            ' and is sent as OtherDetails; road conditions and circumstances below follow the same
            ' pattern.
            writer.WriteStartElement("WeatherConditions")
            If pAccident.Weather_Rain Then
                writer.WriteAttributeString("Rain", "1")
            Else
                writer.WriteAttributeString("Rain", "0")
            End If
            If pAccident.Weather_Snow Then
                writer.WriteAttributeString("Snow", "1")
            Else
                writer.WriteAttributeString("Snow", "0")
            End If
            If pAccident.Weather_Sun Then
                writer.WriteAttributeString("Sun", "1")
            Else
                writer.WriteAttributeString("Sun", "0")
            End If
            If pAccident.Weather_Other = Nothing OrElse pAccident.Weather_Other.Trim = "" Then
                writer.WriteAttributeString("Other", "0")
            Else
                writer.WriteAttributeString("Other", "1")
                writer.WriteAttributeString("OtherDetails", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.Weather_Other)))
            End If
            If pAccident.Weather_Ice Then
                writer.WriteAttributeString("Ice", "1")
            Else
                writer.WriteAttributeString("Ice", "0")
            End If
            If pAccident.Weather_Fog Then
                writer.WriteAttributeString("Fog", "1")
            Else
                writer.WriteAttributeString("Fog", "0")
            End If
            writer.WriteEndElement() ' weatherconditions

            writer.WriteStartElement("RoadConditions")
            If pAccident.Road_Dry Then
                writer.WriteAttributeString("Dry", "1")
            Else
                writer.WriteAttributeString("Dry", "0")
            End If
            If pAccident.Road_Wet Then
                writer.WriteAttributeString("Wet", "1")
            Else
                writer.WriteAttributeString("Wet", "0")
            End If
            If pAccident.Road_Snow Then
                writer.WriteAttributeString("Snow", "1")
            Else
                writer.WriteAttributeString("Snow", "0")
            End If
            If pAccident.Road_Ice Then
                writer.WriteAttributeString("Ice", "1")
            Else
                writer.WriteAttributeString("Ice", "0")
            End If
            If pAccident.Road_Mud Then
                writer.WriteAttributeString("Mud", "1")
            Else
                writer.WriteAttributeString("Mud", "0")
            End If
            If pAccident.Road_Oil Then
                writer.WriteAttributeString("Oil", "1")
            Else
                writer.WriteAttributeString("Oil", "0")
            End If
            If pAccident.Road_Other = Nothing OrElse pAccident.Road_Other.Trim = "" Then
                writer.WriteAttributeString("Other", "0")
            Else
                writer.WriteAttributeString("Other", "1")
                writer.WriteAttributeString("OtherDetails", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.Road_Other)))
            End If
            writer.WriteEndElement() 'roadconditions

            writer.WriteStartElement("AccidentCircumstances")
            If pAccident.Circumstance_SideRoad Then
                writer.WriteAttributeString("VhclHitSideRoad", "1")
            Else
                writer.WriteAttributeString("VhclHitSideRoad", "0")
            End If
            If pAccident.Circumstance_Rear Then
                writer.WriteAttributeString("VhclHitInRear", "1")
            Else
                writer.WriteAttributeString("VhclHitInRear", "0")
            End If
            If pAccident.Circumstance_Parked Then
                writer.WriteAttributeString("VhclHitWhilstParked", "1")
            Else
                writer.WriteAttributeString("VhclHitWhilstParked", "0")
            End If
            If pAccident.Circumstance_CarPark Then
                writer.WriteAttributeString("AccidCarPark", "1")
            Else
                writer.WriteAttributeString("AccidCarPark", "0")
            End If
            If pAccident.Circumstance_Roundabout Then
                writer.WriteAttributeString("AccidRoundabout", "1")
            Else
                writer.WriteAttributeString("AccidRoundabout", "0")
            End If
            If pAccident.Circumstance_ChangingLanes Then
                writer.WriteAttributeString("AccidChangingLanes", "1")
            Else
                writer.WriteAttributeString("AccidChangingLanes", "0")
            End If
            If pAccident.Circumstance_Concertina Then
                writer.WriteAttributeString("ConcertinaCollision", "1")
            Else
                writer.WriteAttributeString("ConcertinaCollision", "0")
            End If
            If pAccident.Circumstance_Other = Nothing OrElse pAccident.Circumstance_Other.Trim = "" Then
                writer.WriteAttributeString("Other", "0")
            Else
                writer.WriteAttributeString("Other", "1")
                writer.WriteAttributeString("OtherDetails", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.Circumstance_Other)))
            End If
            writer.WriteEndElement() 'accidentcircumstances

            ' PoliceDetails is written only when someone called the police, matching the checks
            ' above.
            If pPoliceDetails.WhoCalledPolice <> Nothing AndAlso pPoliceDetails.WhoCalledPolice.Trim <> "" Then
                writer.WriteStartElement("PoliceDetails")
                Dim PoliceStationDetails As BasicOrgDetails
                PoliceStationDetails = New SOLMELIN.Org With {.ID = pPoliceDetails.PoliceStationID}.GetOrgDetails(gConn, False)
                If PoliceStationDetails.Name = Nothing OrElse PoliceStationDetails.Name.Trim = "" Then
                    Throw New Exception("Police Station Name is required")
                End If
                writer.WriteAttributeString("StationName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(PoliceStationDetails.Name)))
                writer.WriteAttributeString("ReferenceNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pPoliceDetails.PoliceRefNo)))

                ' The officer number and name are joined with no separator, so number "1234" and
                ' name "Smith" give "1234Smith".
                writer.WriteAttributeString("ReportingOfficerName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pPoliceDetails.AttendingOfficerNumber & pPoliceDetails.AttendingOfficerName)))
                ' The station address is built the same way as the other comma-joined addresses,
                ' with empty parts kept.
                writer.WriteAttributeString("StationAddress", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(PoliceStationDetails.HouseID & " " & PoliceStationDetails.Street1 & "," & PoliceStationDetails.Street2 & "," & PoliceStationDetails.District & "," & PoliceStationDetails.Town & "," & PoliceStationDetails.County)))

                writer.WriteEndElement() 'policedetails
                PoliceStationDetails = Nothing
            End If
        ElseIf pCase.CaseSubType = "DA" Or pCase.CaseSubType = "DB" Or pCase.CaseSubType = "C" Then
            ' IncidentReported maps Y to "1", N to "0" and any other value to "2"; the reported
            ' date and whom text is written in every case, even when empty.
            If pAccident.AccidentReported = "Y" Then
                writer.WriteAttributeString("IncidentReported", "1")
            ElseIf pAccident.AccidentReported = "N" Then
                writer.WriteAttributeString("IncidentReported", "0")
            Else
                writer.WriteAttributeString("IncidentReported", "2")
            End If
            writer.WriteAttributeString("ReportedDateAndToWhom", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.ReportedDateAndWhom)))

            If pCase.CaseSubType = "DA" Then
                ' Only DA claims send the working location, written via ToString, and its
                ' free-text details.
                writer.WriteAttributeString("ClaimantLocation", pAccident.WorkingLocation.ToString)
                writer.WriteAttributeString("ClaimantLocationOther", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.WorkingLocationOtherDetails)))
            End If
        End If

        writer.WriteEndElement() 'acctdetails

        ' BusCoach is a sibling of AccidentDetails, so it is written after AccidentDetails is
        ' closed, and only for motor claims.
        If pCase.CaseSubType = "A" Then

            writer.WriteStartElement("BusCoach")

            If Not pAccident.InvolvedBus Then
                writer.WriteAttributeString("BussOrCoach", "0")
            Else
                writer.WriteAttributeString("BussOrCoach", "1")
                If pCaseBus.DriverName <> Nothing AndAlso pCaseBus.DriverName.Trim <> "" Then
                    writer.WriteAttributeString("DriverName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.DriverName)))
                End If

                If pCaseBus.DriverID <> Nothing AndAlso pCaseBus.DriverID.Trim <> "" Then
                    writer.WriteAttributeString("DriverID", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.DriverID)))
                End If

                If pCaseBus.DriverDesc <> Nothing AndAlso pCaseBus.DriverDesc.Trim <> "" Then
                    writer.WriteAttributeString("DriverDescription", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.DriverDesc)))
                End If

                writer.WriteAttributeString("VehicleDescription", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.VehicleDesc)))

                ' The passenger count is sent only when positive, while the evidence reason is
                ' sent whenever evidence is not "Y".
                If pCaseBus.NumPassengers > 0 Then
                    writer.WriteAttributeString("NumberOfPassengers", pCaseBus.NumPassengers.ToString)
                End If

                If pCaseBus.EvidenceAvailable = "Y" Then
                    writer.WriteAttributeString("Evidence", "1")
                Else
                    writer.WriteAttributeString("Evidence", "0")
                    writer.WriteAttributeString("Comments", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.EvidenceWhyNot)))
                End If
            End If
            writer.WriteEndElement() 'buscoach

        End If

        writer.WriteEndElement() 'accdata

    End Sub

    ''' <summary>
    ''' Writes InsuranceCompanyInformatiion from the org record for pInsurerID, with the policy
    ''' number and an Address. The policy number is required unless the insurer is gMIBOrgID.
    ''' </summary>
    Private Sub WriteInsuranceCompanyInformatiionXMLNode(pEntity As String, pInsurerID As String, pPolicyNumber As String)
        ' As in the other insurer node, the ID must be non-Nothing because Trim is called on it
        ' directly.
        If pInsurerID.Trim = "" Then
            Throw New Exception(pEntity & ": Details are required")
        End If

        Dim CompanyDetails As BasicOrgDetails
        CompanyDetails = New SOLMELIN.Org With {.ID = pInsurerID}.GetOrgDetails(gConn, False)

        If CompanyDetails.Name = Nothing OrElse CompanyDetails.Name.Trim = "" Then
            Throw New Exception(pEntity & ": Company Name is required")
        End If

        If pInsurerID <> gMIBOrgID Then
            If pPolicyNumber = Nothing OrElse pPolicyNumber.Trim = "" Then
                Throw New Exception(pEntity & ": Policy Number is required")
            End If
        End If

        writer.WriteStartElement("InsuranceCompanyInformatiion")
        ' PolicyNumber is always written, so for the gMIBOrgID insurer an empty policy number
        ' appears as an empty attribute.
        writer.WriteAttributeString("PolicyNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pPolicyNumber)))
        writer.WriteAttributeString("CompanyName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(CompanyDetails.Name)))

        ' The company ID is passed as the org ID, so the address's house and street checks are
        ' skipped for the gMIBOrgID insurer.
        WriteAddressXMLNode(pEntity, CompanyDetails.ID, CompanyDetails.HouseID, CompanyDetails.Street1, CompanyDetails.Street2, CompanyDetails.Town, CompanyDetails.County, CompanyDetails.Country, CompanyDetails.Postcode)

        writer.WriteEndElement()

        CompanyDetails = Nothing

    End Sub

    ''' <summary>
    ''' Writes OtherPartyDetails for motor claims: witnesses from the database as OPType "W", then
    ''' pOtherPartiesDetails as OPType "O" with vehicle and insurer, adding one responsibility flag
    ''' per party to thisOPResponsability.
    ''' </summary>
    Private Sub WriteOtherPartyDetailsXMLNode()
        'BUG NUM 5172
        Dim HasOP As Boolean = False

        ' Witnesses are loaded from the database at build time, not taken from a field, so they
        ' always come before the other parties in the output and the responsibility list.
        Dim Witnesses As List(Of WitnessDetails) = pCase.GetCaseWitnesses(gConn)
        If Witnesses IsNot Nothing AndAlso Witnesses.Count > 0 Then
            writer.WriteStartElement("OtherPartyDetails")
            ' HasOP records that the wrapper element is open, so the other-party loop does not
            ' open a second one and the end of the method closes it once.
            HasOP = True

            For Each w As WitnessDetails In Witnesses
                Dim thisWitness As New ThirdParty
                thisWitness.ID = w.ID
                thisWitness.GetDetails(gConn, pCase.ID)
                writer.WriteStartElement("OtherParty")
                writer.WriteAttributeString("OPType", "W")
                ' Witnesses use the "Other Party" entity, so no sex attribute is written and no
                ' date of birth is sent.
                WritePersonalDetailsXMLNode("Other Party", thisWitness.HouseID, thisWitness.Street1, thisWitness.Street2, thisWitness.Town, thisWitness.County, thisWitness.Country, thisWitness.Postcode, thisWitness.MiddleName, thisWitness.Gender, thisWitness.Surname, thisWitness.Title, thisWitness.Forename, Nothing)

                writer.WriteEndElement() 'otherparty

                ' Each witness adds a "0" flag; witnesses are never marked responsible.
                thisOPResponsability.Add("0")
            Next

        End If

        If pOtherPartiesDetails IsNot Nothing AndAlso pOtherPartiesDetails.Count > 0 Then
            If HasOP = False Then
                writer.WriteStartElement("OtherPartyDetails")
                HasOP = True
            End If
            ' OPCount starts at -1 and is increased first, so the first party reads vehicle and
            ' insurance index 0.
            Dim OPCount As Integer = -1

            For Each o As ThirdParty In pOtherPartiesDetails
                OPCount = OPCount + 1
                writer.WriteStartElement("OtherParty")
                writer.WriteAttributeString("OPType", "O")


                ' Every party takes a responsibility flag, "0" unless a responsible defendant
                ' record matches this party's ID. OPOther is written only when a defendant record
                ' matches.
                thisOPResponsability.Add("0")
                For Each thisDef As DefendantInfo In pCase.Defendants
                    If thisDef.DefendantID = o.ID Then
                        'BUG 5804
                        If thisDef.Responsibility Then
                            writer.WriteAttributeString("OPOther", "Co-Defendant")
                            thisOPResponsability(thisOPResponsability.Count - 1) = "1"
                        Else
                            writer.WriteAttributeString("OPOther", "Other Party")
                        End If

                        Exit For
                    End If
                Next

                WritePersonalDetailsXMLNode("Other Party", o.HouseID, o.Street1, o.Street2, o.Town, o.County, o.Country, o.Postcode, o.MiddleName, o.Gender, o.Surname, o.Title, o.Forename, o.DateofBirth)


                ' Item throws when the vehicle or insurance list is shorter than
                ' pOtherPartiesDetails, which stops the build.
                Dim OPVehicle As CaseVehicle = pOtherPartiesVehicle.Item(OPCount)
                WriteVehicleXMLNode("Other Party Vehicle", "VihicleInformation", OPVehicle.EngineSize, OPVehicle.Make, OPVehicle.Registration, OPVehicle.Colour, OPVehicle.Model)

                Dim OPInsurance As Insurance = pOtherPartiesInsurance.Item(OPCount)
                ' Other-party insurers go through the same policy and address checks as the
                ' defendant's insurer in the passenger path.
                WriteInsuranceCompanyInformatiionXMLNode("Other Party Insurance", OPInsurance.InsuranceCompanyID, OPInsurance.PolicyNumber)

                writer.WriteEndElement()

            Next
        End If
        ' When there are no witnesses and no other parties, no OtherPartyDetails element is
        ' written at all.
        If HasOP = True Then
            writer.WriteEndElement()
        End If


    End Sub

    ''' <summary>
    ''' Writes LiabilityFunding: a Liability element with the other-party responsibility flags and
    ''' the primary defendant's reason, then a Funding element whose attributes depend on the
    ''' release 5 gate, ending with the comments.
    ''' </summary>
    Private Sub WriteLiabilityFundingXMLNode()
        writer.WriteStartElement("LiabilityFunding")

        writer.WriteStartElement("Liability")

        ' Flags are numbered from 1 in list order. For example, one witness and two parties where
        ' only the second party is a responsible co-defendant give OP1Responsability "0", OP2 "0"
        ' and OP3 "1".
        If thisOPResponsability IsNot Nothing AndAlso thisOPResponsability.Count > 0 Then
            Dim OPCount As Integer = 1
            For Each responsability As String In thisOPResponsability
                writer.WriteAttributeString("OP" & OPCount.ToString & "Responsability", responsability)
                OPCount = OPCount + 1
            Next
        End If

        ' Only the first primary defendant's reason is written; motor claims use the attribute
        ' name DefendantResponsability, and the other subtypes use DefendantResponsibility.
        For Each thisDef As DefendantInfo In pCase.Defendants
            If thisDef.PrimaryDefendant Then
                If pCase.CaseSubType = "A" Then
                    writer.WriteAttributeString("DefendantResponsability", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisDef.WhyResponsible)))
                Else
                    writer.WriteAttributeString("DefendantResponsibility", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(thisDef.WhyResponsible)))
                End If
                Exit For
            End If
        Next

        writer.WriteEndElement() 'liability

        writer.WriteStartElement("Funding")
        ' The detailed funding attributes are written only at or below the release 5 thresholds;
        ' above them Funding carries only Comments.
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion <= gRapidRelease_5_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion <= gRapidRelease_5_ProcessVersion_ELPL) Then
            ' Section58 is "1" only when funding was undertaken under a CFA, and then the CFA date
            ' is also written.
            If pCaseFunding.FundingUndertaken <> "Y" Then
                writer.WriteAttributeString("FundingUndertaken", "0")
                writer.WriteAttributeString("Section58", "0")
            Else
                writer.WriteAttributeString("FundingUndertaken", "1")

                If pCaseFunding.CFA = "Y" Then
                    writer.WriteAttributeString("Section58", "1")
                    writer.WriteAttributeString("ConditionalFeeDate", pCaseFunding.CFADate.ToString("yyyy-MM-dd"))
                Else
                    writer.WriteAttributeString("Section58", "0")
                End If
            End If

            ' Section29 details come from the funding insurer's org record and pFundingInsCo. The
            ' level of cover is written via ToString, and staged premiums add the increasing
            ' point.
            If pCaseFunding.FundingUndertaken = "Y" And pCaseFunding.InsurancePolicyTaken = "Y" Then
                writer.WriteAttributeString("Section29", "1")
                Dim FundingCoDets As BasicOrgDetails
                FundingCoDets = New SOLMELIN.Org With {.ID = pFundingInsCo.InsuranceCompanyID}.GetOrgDetails(gConn, False)
                If FundingCoDets.Name = Nothing OrElse FundingCoDets.Name.Trim = "" Then
                    Throw New Exception("Funding Insurance Company Name is required")
                End If

                writer.WriteAttributeString("ICName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(FundingCoDets.Name)))
                writer.WriteAttributeString("ICAddress", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(FundingCoDets.HouseID & " " & FundingCoDets.Street1 & "," & FundingCoDets.Street2 & "," & FundingCoDets.District & "," & FundingCoDets.Town & "," & FundingCoDets.County)))
                writer.WriteAttributeString("PolicyNumber", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pFundingInsCo.PolicyNumber)))
                writer.WriteAttributeString("PolicyDate", pFundingInsCo.PolicyStartDate.ToString("yyyy-MM-dd"))
                writer.WriteAttributeString("LevelOfCover", pFundingInsCo.LevelOfCover.ToString)

                If pCaseFunding.PreimiumsStaged = "Y" Then
                    writer.WriteAttributeString("PremiumsStaged", "1")
                    writer.WriteAttributeString("IncreasingPoint", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseFunding.IncreasingPoint)))
                Else
                    writer.WriteAttributeString("PremiumsStaged", "0")
                End If
                FundingCoDets = Nothing
            Else
                writer.WriteAttributeString("Section29", "0")
            End If

            ' The membership organisation is looked up from pFundingMemberOrg.InsuranceCompanyID,
            ' and its PolicyStartDate is sent as the agreement date.
            If pCaseFunding.FundingUndertaken = "Y" And pCaseFunding.MembershipOrganisationAgreement = "Y" Then
                writer.WriteAttributeString("MembershipOrganisation", "1")
                Dim FundingOrgDets As BasicOrgDetails

                FundingOrgDets = New SOLMELIN.Org With {.ID = pFundingMemberOrg.InsuranceCompanyID}.GetOrgDetails(gConn, False)

                If FundingOrgDets.Name = Nothing OrElse FundingOrgDets.Name.Trim = "" Then
                    Throw New Exception("Membership Organisation Name is required")
                End If
                writer.WriteAttributeString("OrganizationName", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(FundingOrgDets.Name)))
                writer.WriteAttributeString("AgreementDate", pFundingMemberOrg.PolicyStartDate.ToString("yyyy-MM-dd"))
                FundingOrgDets = Nothing
            Else
                writer.WriteAttributeString("MembershipOrganisation", "0")
            End If

            ' The other-funding attribute name depends on the subtype: "Ohter" for motor claims
            ' and "Other" otherwise; the value is "1" or "0" in both cases.
            If pCaseFunding.OtherFunding = "Y" Then
                If pCase.CaseSubType = "A" Then
                    writer.WriteAttributeString("Ohter", "1")
                Else
                    writer.WriteAttributeString("Other", "1")
                End If
                writer.WriteAttributeString("OtherDetails", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseFunding.OtherFundingDetails)))
            Else
                If pCase.CaseSubType = "A" Then
                    writer.WriteAttributeString("Ohter", "0")
                Else
                    writer.WriteAttributeString("Other", "0")
                End If
            End If

            Dim IsUninsured As Boolean = False
            For Each thisDef As DefendantInfo In pCase.Defendants
                If thisDef.PrimaryDefendant And thisDef.Uninsured = "Y" Then
                    IsUninsured = True
                    Exit For
                End If
            Next

            ' ConsideredFreeLegalExpIns is written only when a primary defendant is uninsured.
            If IsUninsured Then
                If pCaseFunding.ConsideredFreeLegalExpIns = "Y" Then
                    writer.WriteAttributeString("ConsideredFreeLegalExpIns", "1")
                Else
                    writer.WriteAttributeString("ConsideredFreeLegalExpIns", "0")
                End If
            End If
        End If


        ' Not applies only to the first group, so the reference is appended to pCase.OtherInfo for
        ' every subtype except motor claims above release 3, where WriteClaimantDetailsXMLNode
        ' sends it as an attribute. This changes the case object itself, so the added line stays
        ' after the build.
        If (Not (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL)) AndAlso Not String.IsNullOrEmpty(pCase.ASKCUEPIReference) Then pCase.OtherInfo += Environment.NewLine + "AskCUE PI Reference: " + pCase.ASKCUEPIReference

        ' Comments is always written, as an empty string when there is nothing to say, and it sits
        ' on the Funding element.
        If pCase.OtherInfo <> Nothing AndAlso pCase.OtherInfo.Trim <> "" Then
            writer.WriteAttributeString("Comments", Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.OtherInfo)))
        Else
            writer.WriteAttributeString("Comments", "")
        End If


        writer.WriteEndElement()

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Writes the interim pack's MedicalReport with MedicalReportStage2_1 set to the report count;
    ''' a count outside 0 to 4 stops the build.
    ''' </summary>
    Private Sub WriteMedicalReportStage21XMLNode(pNumOfMedicalReports As Integer)
        If pNumOfMedicalReports < 0 Or pNumOfMedicalReports > 4 Then
            Throw New Exception("Number Of Medical Reports must be between 0 and 4")
        End If

        writer.WriteStartElement("MedicalReport")
        writer.WriteAttributeString("MedicalReportStage2_1", pNumOfMedicalReports.ToString)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Same as the interim version, but the attribute is MedicalReportStage2 for the stage 2 pack.
    ''' </summary>
    Private Sub WriteMedicalReportStage2XMLNode(pNumOfMedicalReports As Integer)
        If pNumOfMedicalReports < 0 Or pNumOfMedicalReports > 4 Then
            Throw New Exception("Number Of Medical Reports must be between 0 and 4")
        End If

        writer.WriteStartElement("MedicalReport")
        writer.WriteAttributeString("MedicalReportStage2", pNumOfMedicalReports.ToString)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Writes InterimPayment/ClaimantRequestForInterimPayment. The requested value is included only
    ''' at or below release 1, while the reasons are always written as given.
    ''' </summary>
    Private Sub WriteClaimantRequestForInterimPaymentXMLNode(pValueOfInterimPayment As Decimal, pReasonsForInterimPaymentRequest As String)

        writer.WriteStartElement("InterimPayment")
        writer.WriteStartElement("ClaimantRequestForInterimPayment")
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion <= gRapidRelease_1_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion <= gRapidRelease_1_ProcessVersion_ELPL) Then
            ' Decimal ToString with no format keeps the stored scale, so 1000 may appear as "1000"
            ' or "1000.00" depending on how the value was set.
            writer.WriteAttributeString("ValueOfInterimRequest", pValueOfInterimPayment.ToString)
        End If

        writer.WriteAttributeString("ReasonsForInterimPaymentRequest", pReasonsForInterimPaymentRequest)
        writer.WriteEndElement() 'claimantrequest
        writer.WriteEndElement() 'interim

    End Sub

    ''' <summary>
    ''' Writes ClaimantLosses with one child per included loss: ClaimantLossesToDate in interim
    ''' mode, otherwise CurrentClaimantOffer. Attributes depend on interim mode, subtype, version
    ''' and loss type.
    ''' </summary>
    Private Sub WriteClaimantLossesToDateOrClaimantLossesXMLNode(pInterim As Boolean, pLossDetails As List(Of LossDetails), pIncludeAdditionalDamages As Boolean)
        writer.WriteStartElement("ClaimantLosses")
        ' A Nothing list gives an empty ClaimantLosses element instead of an error.
        If pLossDetails IsNot Nothing Then
            For Each thisLoss As LossDetails In pLossDetails
                ' Deleted losses are always dropped. Type 12 passes only when
                ' pIncludeAdditionalDamages is true; for example, with it false, types 1, 12 and
                ' 16 give two elements.
                If Not thisLoss.deleted AndAlso (Not thisLoss.LossType = 12 Or (thisLoss.LossType = 12 And pIncludeAdditionalDamages)) Then
                    If pInterim Then
                        writer.WriteStartElement("ClaimantLossesToDate")
                    Else
                        writer.WriteStartElement("CurrentClaimantOffer")
                    End If
                    writer.WriteAttributeString("LossType", thisLoss.LossType.ToString)
                    If thisLoss.EvidenceFilename = Nothing OrElse thisLoss.EvidenceFilename = "" Then
                        writer.WriteAttributeString("EvidenceAttached", "0")
                    Else
                        writer.WriteAttributeString("EvidenceAttached", "1")
                    End If
                    ' Comments are written directly, without the UTF-8 round trip used for most
                    ' other free text.
                    writer.WriteAttributeString("Comments", thisLoss.Comments)
                    writer.WriteAttributeString("GrossValueClaimed", thisLoss.GrossValue.ToString("0.00"))
                    If pCase.CaseSubType = "A" Then
                        writer.WriteAttributeString("PercContribNegDeductions", thisLoss.PercContribNegDeductions.ToString("0.00"))
                    End If

                    ' ItemBeingPursued is interim-only above release 1: a gross value of 0 or less
                    ' sends "0", and any positive value sends "1".
                    If pInterim And ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_1_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_1_ProcessVersion_ELPL)) Then
                        'section added for XSD release R1. ATOS have not implemented this on release so that instead of CP being rejected, new field is ignored
                        If thisLoss.GrossValue <= 0 Then
                            writer.WriteAttributeString("ItemBeingPursued", "0")
                        Else
                            writer.WriteAttributeString("ItemBeingPursued", "1")
                        End If
                    End If

                    If Not pInterim Then
                        ' Interest goes only on non-interim offers above the release 2 thresholds,
                        ' with two decimals.
                        If ((pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL)) Then
                            'section added for XSD release R2. ATOS have not implemented this so that instead of CP being rejected, field is ignored
                            writer.WriteAttributeString("Interest", thisLoss.Interest.ToString("0.00"))
                        End If
                    End If


                    ' Tariff details are added only to stage 2 offers of loss type 16 on motor
                    ' claims above release 6 with an incident on or after gMay312021. They require
                    ' at least one medical report and a positive tariff type.
                    If Not pInterim AndAlso thisLoss.LossType = 16 AndAlso pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_6_ProcessVersion AndAlso pCase.Incident >= gMay312021 Then
                        Dim NumMedicalReports As Integer = 0
                        If pMedicalReports IsNot Nothing Then
                            NumMedicalReports = pMedicalReports.Count
                        End If
                        If NumMedicalReports = 0 Then
                            Throw New Exception("At Least one medical report is required")
                        End If
                        ' An injury duration of 0 is allowed; only negative durations and tariff
                        ' types of 0 or less stop the build.
                        If thisLoss.TariffType <= 0 Or thisLoss.InjuryDuration < 0 Then 'Same for both Stage 1 & Stage 2
                            Throw New Exception("Settlement Pack Tariff Loss Details Missing")
                        End If
                        writer.WriteAttributeString("TariffType", thisLoss.TariffType.ToString("0"))
                        writer.WriteAttributeString("SelectDurationOfTheInjury", thisLoss.InjuryDuration.ToString("0"))
                        If thisLoss.ExcepCircUplift Then
                            writer.WriteAttributeString("ExcepCircumstancesUplift", "1")
                            ' The uplift percent uses a two-digit format, so 5 becomes "05" and 15
                            ' becomes "15".
                            writer.WriteAttributeString("ExcepCircumstancesUpliftPerc", thisLoss.ExcepCircUpliftPercent.ToString("00"))
                        Else
                            writer.WriteAttributeString("ExcepCircumstancesUplift", "0")
                        End If
                        writer.WriteAttributeString("ExcepCircumstancesUpliftNote", thisLoss.ExcepCircUpliftReason)
                    End If

                    writer.WriteEndElement()
                End If

            Next
        End If
        writer.WriteEndElement()

    End Sub



    ''' <summary>
    ''' Writes one loss element for each loss type from 0 to 11, in order, looking each up in
    ''' pLossDetails. Every one of those types must be present, and deleted flags are not checked.
    ''' </summary>
    Private Sub WriteClaimantLossesToDateOrClaimantLossesXMLNodeSendAll(pInterim As Boolean, pLossDetails As List(Of LossDetails))
        writer.WriteStartElement("ClaimantLosses")

        For i = 0 To 11
            LossTypeToFind = i
            ' LossTypeToFind must be set before Find, because FindLossType reads it; Find returns
            ' the first loss of that type.
            Dim thisLoss As LossDetails = pLossDetails.Find(AddressOf FindLossType)
            If pInterim Then
                writer.WriteStartElement("ClaimantLossesToDate")
            Else
                writer.WriteStartElement("CurrentClaimantOffer")
            End If
            writer.WriteAttributeString("LossType", i.ToString)
            If thisLoss.EvidenceFilename = Nothing OrElse thisLoss.EvidenceFilename = "" Then
                writer.WriteAttributeString("EvidenceAttached", "0")
            Else
                writer.WriteAttributeString("EvidenceAttached", "1")
            End If
            writer.WriteAttributeString("Comments", thisLoss.Comments)
            writer.WriteAttributeString("GrossValueClaimed", thisLoss.GrossValue.ToString("0.00"))
            If pCase.CaseSubType = "A" Then
                writer.WriteAttributeString("PercContribNegDeductions", thisLoss.PercContribNegDeductions.ToString("0.00"))
            End If
            writer.WriteEndElement()
        Next

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Predicate for List.Find: true when the loss type equals the type stored in LossTypeToFind.
    ''' </summary>
    Private Function FindLossType(pLoss As LossDetails) As Boolean
        If pLoss.LossType = LossTypeToFind Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes the court pack's ClaimantLosses as LastClaimantOffer elements, adding interest rate,
    ''' post-contribution value and tariff details to the stage 2 set of attributes.
    ''' </summary>
    Private Sub WriteClaimantLossesCPPXMLNode(pLossDetails As List(Of LossDetails))
        writer.WriteStartElement("ClaimantLosses")
        If pLossDetails IsNot Nothing Then
            For Each thisLoss As LossDetails In pLossDetails
                ' Only deleted losses are skipped here, so loss type 12 is included, unlike in the
                ' stage 2 offer.
                If Not thisLoss.deleted Then
                    writer.WriteStartElement("LastClaimantOffer")
                    writer.WriteAttributeString("LossType", thisLoss.LossType.ToString)
                    writer.WriteAttributeString("GrossValueClaimed", thisLoss.GrossValue.ToString("0.00"))
                    If pCase.CaseSubType = "A" Then
                        writer.WriteAttributeString("PercContribNegDeductions", thisLoss.PercContribNegDeductions.ToString("0.00"))
                    End If
                    ' The interest rate and the post-contribution value come straight from the
                    ' loss record with two decimals; nothing is worked out here.
                    writer.WriteAttributeString("PercInterestRate", thisLoss.PercInterestRate.ToString("0.00"))
                    writer.WriteAttributeString("ValueClaimedAfterContrib", thisLoss.GrossValueAfterContrib.ToString("0.00"))
                    If thisLoss.EvidenceFilename = Nothing OrElse thisLoss.EvidenceFilename = "" Then
                        writer.WriteAttributeString("EvidenceAttached", "0")
                    Else
                        writer.WriteAttributeString("EvidenceAttached", "1")
                    End If
                    writer.WriteAttributeString("Comments", thisLoss.Comments)
                    ' Unlike the stage 2 version, this tariff path does not require a medical
                    ' report; the rest of its gate and checks are the same.
                    If thisLoss.LossType = 16 AndAlso pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_6_ProcessVersion AndAlso pCase.Incident >= gMay312021 Then
                        If thisLoss.TariffType <= 0 Or thisLoss.InjuryDuration < 0 Then
                            Throw New Exception("Court Pack Tariff Loss Details Missing")
                        End If
                        writer.WriteAttributeString("TariffType", thisLoss.TariffType.ToString("0"))
                        writer.WriteAttributeString("SelectDurationOfTheInjury", thisLoss.InjuryDuration.ToString("0"))
                        If thisLoss.ExcepCircUplift Then
                            writer.WriteAttributeString("ExcepCircumstancesUplift", "1")
                            writer.WriteAttributeString("ExcepCircumstancesUpliftPerc", thisLoss.ExcepCircUpliftPercent.ToString("00"))
                        Else
                            writer.WriteAttributeString("ExcepCircumstancesUplift", "0")
                        End If
                        writer.WriteAttributeString("ExcepCircumstancesUpliftNote", thisLoss.ExcepCircUpliftReason)
                    End If
                    writer.WriteEndElement()
                End If
            Next
        End If
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Writes the disputed disbursements list. The element name depends on the subtype
    ''' ("DisbursmentDisputed" for motor, "DisbursementDisputed" otherwise), with one child per
    ''' disbursement.
    ''' </summary>
    Private Sub WriteDisbursmentDisputedXMLNode(pDisbursements As List(Of Disbursement))
        If pCase.CaseSubType = "A" Then
            writer.WriteStartElement("DisbursmentDisputed")
        Else
            writer.WriteStartElement("DisbursementDisputed")
        End If

        ' A Nothing list gives an empty wrapper element; the ID and details are written directly
        ' and the amounts with two decimals.
        If pDisbursements IsNot Nothing Then
            For Each thisDisbursement As Disbursement In pDisbursements
                writer.WriteStartElement("DisbursementDisputedRequestResponse")
                writer.WriteAttributeString("DisbursementId", thisDisbursement.DisbursementID)
                writer.WriteAttributeString("DisbursementDisputed", thisDisbursement.DisbursementDetails)
                writer.WriteAttributeString("AmountClaimed", thisDisbursement.AmountClaimed.ToString("0.00"))
                writer.WriteAttributeString("AmountPaid", thisDisbursement.AmountPaid.ToString("0.00"))
                writer.WriteEndElement()
            Next
        End If

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' The statement of truth is fixed: signatory type "S" with a retained signed copy, the same
    ''' for every pack that includes it.
    ''' </summary>
    Private Sub WriteStatementOfTruthXMLNode()
        writer.WriteStartElement("StatementOfTruth")
        writer.WriteAttributeString("SignatoryType", "S")
        writer.WriteAttributeString("RetainedSignedCopy", "1")
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' The stage 2 request's AgreementData holds only the loss comments, written directly.
    ''' </summary>
    Private Sub WriteAgreementDataStage2SPFXMLNode()
        writer.WriteStartElement("AgreementData")
        writer.WriteAttributeString("Comments", pSettlementPack.S2LossComments)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Nests AgreementData, FinalAgreementDetails and AgreementDetails, and puts the gross amount
    ''' and interim payment with two decimals plus the comments on the innermost element.
    ''' </summary>
    Private Sub WriteAgreementDataStage2CounterOfferSPFXMLNode(pGrossAmount As Decimal, pInterimPaymentAmount As Decimal, pComments As String)
        writer.WriteStartElement("AgreementData")
        writer.WriteStartElement("FinalAgreementDetails")
        writer.WriteStartElement("AgreementDetails")
        writer.WriteAttributeString("GrossAmount", pGrossAmount.ToString("0.00"))
        writer.WriteAttributeString("InterimPaymentAmount", pInterimPaymentAmount.ToString("0.00"))
        writer.WriteAttributeString("Comments", pComments)
        writer.WriteEndElement() 'agreementdets
        writer.WriteEndElement() 'finalagreementdetails
        writer.WriteEndElement() 'agreementdata
    End Sub

    ''' <summary>
    ''' Writes MedCoCase inside ClaimantRepresentative: SoftTissue "1" with the MedCo case ID when
    ''' the case has a soft-tissue injury and is a MedCo case, otherwise SoftTissue "0" alone.
    ''' </summary>
    Private Sub WriteMedCoCaseXMLNode()
        writer.WriteStartElement("MedCoCase")
        ' Both flags must be set; a soft-tissue injury that is not marked as a MedCo case sends
        ' "0" and needs no ID.
        If pCase.Injury_SoftTissue AndAlso pCase.MedCoCase Then
            ' An empty ID and the exact text " ___/_" are both rejected, so that stored text
            ' counts as an ID that was not entered.
            If (String.IsNullOrEmpty(pCase.MedCoCaseID)) OrElse (pCase.MedCoCaseID = " ___/_") Then
                Throw New Exception("MedCo CaseID is required. Please enter on the Injuries tab")
            Else
                writer.WriteAttributeString("SoftTissue", "1")
                writer.WriteAttributeString("MedCoCaseID", pCase.MedCoCaseID)
            End If
        Else
            writer.WriteAttributeString("SoftTissue", "0")
        End If
        writer.WriteEndElement()


    End Sub

End Class
