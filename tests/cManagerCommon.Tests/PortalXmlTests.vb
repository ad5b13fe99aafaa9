Imports System.Xml.Linq
Imports cManagerCommon
Imports SOLMELIN

''' <summary>
''' The A2A SOAP claim lifecycle through RapidClass, against the project's Claims Portal stand-in: the claim
''' notification XML (RapidXMLClass.CreateClaimXML) as RapidClass.AddClaim builds it from a public liability
''' case and sends it (read back with GetClaim): fee earner and firm from the database, insurer from the
''' portal's organisation list, the rest from the case objects; then a lock, a response step and the new phase.
''' </summary>
<Collection("cManagerSettings")>
Public Class PortalXmlTests

    ''' <summary>A public liability case (folder under pFolders) and its parties; fee earner, firm and insurer in the database.</summary>
    Friend Shared Function NewClaimCase(pFolders As String) As (FeeEarner As String, [Case] As [Case], Client As Client, Defendant As ThirdParty, DefInsurance As Insurance, Accident As Accident)
        ' ClaimsPortalTests reuses this whole set-up, so both SOAP and REST tests start from the
        ' same case and parties.
        Dim lConn As String = RapidClassTests.Conn
        ' A new fee earner per call; the claim XML takes its contact name from this database row.
        Dim lFeeEarner As String = RapidClassTests.NewUser()
        ' The firm's ID after UpdateRapidOrg becomes gYourCompanyOrgID, and the claimant
        ' representative block (name, address) is built from it.
        Dim lFirm As New SOLMELIN.Org With {.Name = "Our Firm LLP", .HouseID = "1", .Street1 = "Deansgate", .Town = "Manchester", .Country = "England", .Postcode = "M3 2BW", .AlternativeID = "TEST-FIRM"}
        lFirm.UpdateRapidOrg(lConn, "TEST", "Company")
        ' AlternativeID and AlternativeID2 reappear as InsurerOrganizationID and
        ' InsurerOrganizationPath in the claim XML.
        Dim lInsurer As New SOLMELIN.Org With {.Name = "Shield Insurance plc", .AlternativeID = "TEST-INS-1", .AlternativeID2 = "/insurers/shield"}
        lInsurer.UpdateRapidOrg(lConn, "TEST", "Insurer")
        ' These globals stay set after the function returns, for the AddClaim calls that follow.
        cManagerSettings.gConn = lConn
        cManagerSettings.gYourCompanyOrgID = lFirm.ID

        Dim lCase As New [Case] With {.CaseType = "T", .CaseSubType = "C", .Incident = New Date(2024, 5, 1), .FeeEarnerID = lFeeEarner, .SupervisorID = lFeeEarner,
                                      .ProcessInd = "N"c, .CaseSource = "Test", .BranchID = 1, .Notes = "Opened by test", .Description = "Slip in shop"}
        ' pFolders serves as both open and closed path; the case folder made here is lCase.Dir,
        ' where ClaimsPortalTests writes its attachment.
        lCase.Add(lConn, lFeeEarner, pFolders, pFolders, False, New List(Of String))
        lCase.InjuryDetails = "Sprained left wrist"
        lCase.RehabRecommended = "N"c
        lCase.RehabNeeds = "N"c
        lCase.OtherInfo = "CCTV requested"
        ' One primary defendant; WhyResponsible becomes the XML's DefendantResponsibility.
        lCase.Defendants = New List(Of DefendantInfo) From {New DefendantInfo With {.PrimaryDefendant = True, .Uninsured = "N"c, .WhyResponsible = "Spilt oil left on the shop floor"}}
        Dim lClient As New Client With {.Title = "Mrs", .Forename = "Ann", .Surname = "Smith", .HouseID = "12", .Street1 = "High Street", .Town = "Leeds", .Country = "England",
                                        .Postcode = "LS1 1AA", .DateofBirth = New Date(1980, 2, 3), .NINumber = "QQ123456C", .Profession = "Teacher"}
        ' With a business title the CompanyName asserted below is Forename and MiddleName joined
        ' by a space; Surname is not used.
        Dim lDefendant As New ThirdParty With {.Title = "Ltd", .Forename = "Acme", .MiddleName = "Stores", .Surname = "Acme", .HouseID = "Unit 4", .Street1 = "Retail Park",
                                               .Town = "Leeds", .Country = "England"}
        Dim lDefInsurance As New Insurance With {.InsuranceCompanyID = lInsurer.ID, .PolicyNumber = "PL-778899"}
        ' AccidentReported "Y" is expected as IncidentReported "1", and Location and NearestTown
        ' are joined by a bare comma.
        Dim lAccident As New Accident With {.TimeOfAccident = "14:30", .Location = "Aisle 3, Acme Stores", .NearestTown = "Leeds", .AccidentDetails = "Slipped on spilt oil",
                                            .AccidentReported = "Y", .ReportedDateAndWhom = "1 May 2024 to the store manager"}
        Return (lFeeEarner, lCase, lClient, lDefendant, lDefInsurance, lAccident)
    End Function

    <Fact>
    Public Sub AddClaim_SendsTheCaseAsClaimNotificationXmlAndTheClaimMovesOn()
        Dim lFolders As String = IO.Path.Combine(IO.Path.GetTempPath(), "cmclib-" & Guid.NewGuid().ToString("N"))
        Dim lClaim = NewClaimCase(lFolders)
        Dim lCase As [Case] = lClaim.Case
        ' PortalUser points the SOAP URLs and the login globals at the test services.
        Dim lUser As User = RapidClassTests.PortalUser(lClaim.FeeEarner)
        Dim lRapid As New RapidClass
        Dim lNewID As String = Nothing, lNewPhase As String = Nothing, lNewGuid As String = Nothing

        Dim lResult = lRapid.AddClaim(lUser, lCase, lClaim.Client, lClaim.Defendant, lClaim.DefInsurance, New CaseVehicle, Nothing, Nothing, Nothing,
                                      New Insurance, New CaseVehicle, New AltVeh, lClaim.Accident, New PoliceDetails, New CaseBus, New CaseFunding With {.FundingUndertaken = "N"},
                                      New Insurance, New Insurance, lNewID, lNewPhase, lNewGuid)

        Assert.Equal(PIPWSWebReference.responseCode.Ok, lResult.ResponseCode)
        ' A new application ID is "RTA" plus 13 digits.
        Assert.Matches("^RTA[0-9]{13}$", lNewID)
        Assert.Equal("ClaimSubmitted", lNewPhase)
        ' ReturnData holds an XmlDocument; it is parsed again as XDocument for element and
        ' attribute lookups.
        Dim lXml As XElement = XDocument.Parse(CType(lRapid.GetClaim(lUser, lNewID).ReturnData, Xml.XmlDocument).OuterXml).Root
        Assert.Equal("PL", lXml.Element("ApplicationData").Element("ClaimDetails").Attribute("ClaimType").Value)
        Dim lParties As XElement = lXml.Element("ClaimAndClaimantDetails")
        Dim lRep As XElement = lParties.Element("ClaimantRepresentative").Element("CompanyDetails")
        Assert.Equal("Our Firm LLP", lRep.Attribute("CompanyName").Value)
        ' The contact name is the fee earner's forename from the Users row NewUser wrote.
        Assert.Equal("Fiona", lRep.Attribute("ContactName").Value)
        ' The representative's reference is the case ID from Add.
        Assert.Equal(lCase.ID.ToString, lRep.Attribute("ReferenceNumber").Value)
        Assert.Equal("Deansgate", lRep.Element("Address").Attribute("Street1").Value)
        Dim lDef As XElement = lParties.Element("DefendantDetails")
        Assert.Equal("B", lDef.Attribute("DefendantStatus").Value)
        Assert.Equal("PL-778899", lDef.Attribute("PolicyNumberReference").Value)
        Assert.Equal("TEST-INS-1", lDef.Element("InsurerInformation").Attribute("InsurerOrganizationID").Value)
        Assert.Equal("/insurers/shield", lDef.Element("InsurerInformation").Attribute("InsurerOrganizationPath").Value)
        Assert.Equal("Acme Stores", lDef.Element("CompanyDetails").Attribute("CompanyName").Value)
        Dim lClaimant As XElement = lParties.Element("ClaimantDetails")
        Assert.Equal("QQ123456C", lClaimant.Attribute("NationalInsuranceNumber").Value)
        Assert.Equal("2", lClaimant.Element("PersonalDetails").Attribute("TitleType").Value)
        ' Dates go out as yyyy-MM-dd, here the client's date of birth.
        Assert.Equal("1980-02-03", lClaimant.Element("PersonalDetails").Attribute("DateOfBirth").Value)
        Assert.Equal("12", lClaimant.Element("PersonalDetails").Element("Address").Attribute("HouseNumber").Value)
        Assert.Equal("Sprained left wrist", lXml.Element("MedicalDetails").Element("Injury").Attribute("InjurySustainedDescription").Value)
        Dim lAccidentXml As XElement = lXml.Element("AccidentData").Element("AccidentDetails")
        Assert.Equal("2024-05-01", lAccidentXml.Attribute("AccidentDate").Value)
        ' "Location,NearestTown", with no space after the comma.
        Assert.Equal("Aisle 3, Acme Stores,Leeds", lAccidentXml.Attribute("AccidentLocation").Value)
        Assert.Equal("1", lAccidentXml.Attribute("IncidentReported").Value)
        Dim lFunding As XElement = lXml.Element("LiabilityFunding")
        Assert.Equal("Spilt oil left on the shop floor", lFunding.Element("Liability").Attribute("DefendantResponsibility").Value)
        Assert.Equal("CCTV requested", lFunding.Element("Funding").Attribute("Comments").Value)

        ' Locked, the process exited, the new phase read back.
        lCase.AlternativeID = lNewID & "::" & lNewGuid
        ' LockClaim reads the claim from lCase.AlternativeID, so it is set first.
        Assert.Equal(PIPWSWebReference.responseCode.Ok, lRapid.LockClaim(lUser, lCase).ResponseCode)
        ' Exit reason "1" with its text; the phase read back afterwards must be ExitProcessEnd.
        Assert.Equal(PIPWSWebReference.responseCode.Ok, lRapid.ExitProcess(lUser, lCase, "1", "Settled direct", lNewID, lNewPhase, lNewGuid).ResponseCode)
        Assert.Equal("ExitProcessEnd", CType(lRapid.GetClaimsStatus(lUser, lNewID).ReturnData, PIPWSWebReference.claimInfo).phaseCacheId)
        ' The temp folder is removed only when every assertion has passed.
        IO.Directory.Delete(lFolders, True)
    End Sub

End Class
