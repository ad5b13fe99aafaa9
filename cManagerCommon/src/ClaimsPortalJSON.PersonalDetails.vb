' Builds claims-portal model objects from flat strings and from the shared pCase and pClient
' fields: personal details for the claimant, other party and defendant, the referral source, an
' address and the application data. When pAPIType is "rta" the builders create the plain model
' types; for any other value they create the Elpl variants. Several results are returned as
' Object, and their properties are then set by late binding. The personal-detail builders check
' the surname and title, trim the middle name to 25 characters and pass the address fields to
' SetAddress. Any missing required value raises a plain Exception, with the pEntity text as the
' prefix of its message.
Imports SOLMELIN.ClaimsPortal.Model

Partial Public Class ClaimsPortalJSON

    ''' <summary>
    ''' Builds the claimant's details. The address is built inside the constructor call, before any
    ''' other check, so an address error is raised ahead of a surname error. Gender is read only for
    ''' cases with subtype "A", and the date of birth is kept only for the "Client" entity.
    ''' </summary>
    Private Function SetClaimantPersonalDetails(
                pEntity As String,
                pHouseID As String,
                pStreet1 As String,
                pStreet2 As String,
                pDistrict As String,
                pCity As String,
                pCounty As String,
                pCountry As String,
                pPostcode As String,
                pMiddlename As String,
                pGender As String,
                pSurname As String,
                pTitle As String,
                pName As String,
                pDateOfBirth As Date,
                pAPIType As String) As Object
        ' Declared as Object so that one variable can hold either model type; every member
        ' assignment below is resolved at run time against whichever type was created.
        Dim lctInputClaimantPersonalDetails = New Object

        If pAPIType = "rta" Then
            ' The constructor already receives name, middle name and surname; the assignments
            ' below overwrite them with re-encoded and, for the middle name, truncated values.
            lctInputClaimantPersonalDetails = New CtInputClaimantPersonalDetails(SetAddress(pEntity, Nothing, pHouseID, pStreet1, pStreet2, pDistrict, pCity, pCounty, pCountry, pPostcode, pAPIType), pName, pMiddlename, pSurname, Nothing, Nothing, Nothing, Nothing)
        Else
            lctInputClaimantPersonalDetails = New CtInputClaimantPersonalDetailsElpl(SetAddress(pEntity, Nothing, pHouseID, pStreet1, pStreet2, pDistrict, pCity, pCounty, pCountry, pPostcode, pAPIType), pName, pMiddlename, pSurname, Nothing, Nothing, Nothing)
        End If

        ' Either Nothing or an all-blank surname raises the error, and the message is prefixed
        ' with pEntity, such as "Client: Surname Is required".
        If pSurname = Nothing OrElse pSurname.Trim = "" Then
            Throw New Exception(pEntity & ": Surname Is required")
        End If

        If pMiddlename <> "" Then

            ' For example, a 30-character middle name keeps only its first 25 characters; a name
            ' of 25 characters or fewer passes unchanged.
            If pMiddlename.Length > 25 Then
                ' truncate the string to only 25 characters
                pMiddlename = pMiddlename.Substring(0, 25)
            End If
            ' Each text field goes through thisRMRXMLUtils.StringToByteArray and is decoded as
            ' UTF-8 before it is assigned; the same pattern repeats for every name and title
            ' below.
            lctInputClaimantPersonalDetails.MiddleName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pMiddlename))
        End If

        ' Gender is required for accident case
        If pCase.CaseSubType = "A" Then
            ' Only an exact "M" or "F" sets a specific sex; any other value, including empty or
            ' Nothing, becomes NotKnownNotSpecified.
            If pGender = "M" Then
                lctInputClaimantPersonalDetails.Sex = C08Sex.Male
            ElseIf pGender = "F" Then
                lctInputClaimantPersonalDetails.Sex = C08Sex.Female
            Else
                lctInputClaimantPersonalDetails.Sex = C08Sex.NotKnownNotSpecified
            End If
        End If

        ' Title is required or assumed
        Dim lTitleType As String
        ' The title is trimmed and upper-cased before matching, so " mrs " matches "MRS" and
        ' becomes code "2". A Nothing title becomes an empty string, falls to Case Else and is
        ' rejected there.
        Select Case If(pTitle, "").Trim.ToUpper()
            Case "MR"
                lTitleType = "1"
            Case "MRS"
                lTitleType = "2"
            Case "MS"
                lTitleType = "3"
            Case "MISS"
                lTitleType = "4"
            ' Any title not in the four known ones, such as "Dr", gets code "5", and the trimmed
            ' text is sent as OtherTitle.
            Case Else
                'Other Title
                lTitleType = "5"
                ' This check sits only in the fallback branch, because the four known titles can
                ' never be blank.
                If pTitle = Nothing OrElse String.IsNullOrWhiteSpace(pTitle) Then
                    Throw New Exception(pEntity & " Title Is required.Use NA if Not Available Or Not Applicable")
                End If
                lctInputClaimantPersonalDetails.OtherTitle = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pTitle.Trim()))
        End Select
        ' Enum.Parse with a numeric string picks the member whose underlying value matches, so "2"
        ' gives the enum value 2.
        lctInputClaimantPersonalDetails.TitleType = CType([Enum].Parse(GetType(CtInputClaimantPersonalDetails.TitleTypeEnum), lTitleType), CtInputClaimantPersonalDetails.TitleTypeEnum)


        lctInputClaimantPersonalDetails.Surname = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pSurname))

        lctInputClaimantPersonalDetails.Name = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pName))

        If pEntity = "Client" Then
            ' An unset Date compares equal to Nothing, so a default date of birth is left off
            ' rather than sent.
            If pDateOfBirth <> Nothing Then
                lctInputClaimantPersonalDetails.DateOfBirth = pDateOfBirth
            End If
        End If
        Return lctInputClaimantPersonalDetails
    End Function

    ''' <summary>
    ''' Builds the other party's details as a typed object, with no rta or Elpl split and no sex
    ''' field. Unlike the claimant builder, it checks the surname before construction and sets the
    ''' address last, so surname and title errors are raised before address errors.
    ''' </summary>
    Private Function SetOtherPartyPersonalDetails(
                pEntity As String,
                pHouseID As String,
                pStreet1 As String,
                pStreet2 As String,
                pDistrict As String,
                pCity As String,
                pCounty As String,
                pCountry As String,
                pPostcode As String,
                pMiddlename As String,
                pGender As String,
                pSurname As String,
                pTitle As String,
                pName As String,
                pDateOfBirth As Date,
                pAPIType As String) As CtInputOtherDetailsPersonalDetails
        Dim lCtInputOtherDetailsPersonalDetails As CtInputOtherDetailsPersonalDetails

        If pSurname = Nothing OrElse pSurname.Trim = "" Then
            Throw New Exception(pEntity & ": Surname Is required")
        End If

        ' Only the surname goes to the constructor; name, middle name, title and address are all
        ' assigned afterwards.
        lCtInputOtherDetailsPersonalDetails = New CtInputOtherDetailsPersonalDetails(Nothing, Nothing, Nothing, Nothing, pSurname, Nothing)

        If pMiddlename <> "" Then
            If pMiddlename.Length > 25 Then
                ' truncate the string to only 25 characters
                pMiddlename = pMiddlename.Substring(0, 25)
            End If
            lCtInputOtherDetailsPersonalDetails.MiddleName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pMiddlename))
        End If

        ' Title is required or assumed
        Dim lTitleType As String
        Select Case If(pTitle, "").Trim.ToUpper()
            Case "MR"
                lTitleType = "1"
            Case "MRS"
                lTitleType = "2"
            Case "MS"
                lTitleType = "3"
            Case "MISS"
                lTitleType = "4"
            Case Else
                lTitleType = "5"
                If pTitle = Nothing OrElse String.IsNullOrWhiteSpace(pTitle) Then
                    Throw New Exception(pEntity & " Title Is required.Use NA if Not Available Or Not Applicable")
                End If
                lCtInputOtherDetailsPersonalDetails.OtherTitle = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pTitle.Trim()))
        End Select
        ' The same code table as the claimant applies, so "MISS" becomes "4" and an unknown
        ' non-blank title becomes "5" with OtherTitle set.
        lCtInputOtherDetailsPersonalDetails.TitleType = CType([Enum].Parse(GetType(CtInputOtherDetailsPersonalDetails.TitleTypeEnum), lTitleType), CtInputOtherDetailsPersonalDetails.TitleTypeEnum)
        lCtInputOtherDetailsPersonalDetails.Surname = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pSurname))
        lCtInputOtherDetailsPersonalDetails.Name = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pName))
        ' pOrgID is passed as Nothing, so the house and street checks in SetAddress depend on how
        ' Nothing compares with gMIBOrgID.
        lCtInputOtherDetailsPersonalDetails.Address = SetAddress(pEntity, Nothing, pHouseID, pStreet1, pStreet2, pDistrict, pCity, pCounty, pCountry, pPostcode, pAPIType)

        Return lCtInputOtherDetailsPersonalDetails
    End Function

    ''' <summary>
    ''' Builds the defendant's details. The object is created without an address, and SetAddress is
    ''' called only after the surname and title checks pass. The gender and title rules match the
    ''' claimant builder, except that a bare "-" is also rejected as a title.
    ''' </summary>
    Private Function SetDefendantPersonalDetails(
                pEntity As String,
                pHouseID As String,
                pStreet1 As String,
                pStreet2 As String,
                pDistrict As String,
                pCity As String,
                pCounty As String,
                pCountry As String,
                pPostcode As String,
                pMiddlename As String,
                pGender As String,
                pSurname As String,
                pTitle As String,
                pName As String,
                pDateOfBirth As Date,
                pAPIType As String) As Object
        Dim lCtInputDefendantPersonalDetails = New Object

        If pAPIType = "rta" Then
            lCtInputDefendantPersonalDetails = New CtInputDefendantPersonalDetails(Nothing, pName, pMiddlename, pSurname, Nothing, Nothing, Nothing, Nothing)
        Else
            lCtInputDefendantPersonalDetails = New CtInputDefendantPersonalDetailsElpl(Nothing, pName, pMiddlename, pSurname, Nothing, Nothing)
        End If

        ' The defendant object has already been constructed, but it is discarded when this check
        ' throws.
        If pSurname = Nothing OrElse pSurname.Trim = "" Then
            Throw New Exception(pEntity & ": Surname Is required")
        End If

        If pMiddlename <> "" Then
            If pMiddlename.Length > 25 Then
                ' truncate the string to only 25 characters
                pMiddlename = pMiddlename.Substring(0, 25)
            End If
            lCtInputDefendantPersonalDetails.MiddleName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pMiddlename))
        End If

        ' Gender is required for accident case
        If pCase.CaseSubType = "A" Then
            If pGender = "M" Then
                lCtInputDefendantPersonalDetails.Sex = C08Sex.Male
            ElseIf pGender = "F" Then
                lCtInputDefendantPersonalDetails.Sex = C08Sex.Female
            Else
                lCtInputDefendantPersonalDetails.Sex = C08Sex.NotKnownNotSpecified
            End If
        End If

        ' Title is required or assumed
        Dim lTitleType As String
        Select Case If(pTitle, "").Trim.ToUpper()
            Case "MR"
                lTitleType = "1"
            Case "MRS"
                lTitleType = "2"
            Case "MS"
                lTitleType = "3"
            Case "MISS"
                lTitleType = "4"
            Case Else
                'Other Title
                lTitleType = "5"
                ' An exact "-" is refused along with blank titles, so "-" can never reach
                ' OtherTitle; " - " is trimmed only later and is not caught here.
                If pTitle = Nothing OrElse String.IsNullOrWhiteSpace(pTitle) OrElse pTitle = "-" Then
                    Throw New Exception(pEntity & " Title Is required.Use NA if Not Available Or Not Applicable")
                End If
                lCtInputDefendantPersonalDetails.OtherTitle = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pTitle.Trim()))
        End Select
        ' The enum type of CtInputDefendantPersonalDetails is used for both the rta and Elpl
        ' objects, and the value is assigned by late binding.
        lCtInputDefendantPersonalDetails.TitleType = CType([Enum].Parse(GetType(CtInputDefendantPersonalDetails.TitleTypeEnum), lTitleType), CtInputDefendantPersonalDetails.TitleTypeEnum)


        lCtInputDefendantPersonalDetails.Surname = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pSurname))
        lCtInputDefendantPersonalDetails.Name = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pName))
        lCtInputDefendantPersonalDetails.Address = SetAddress(pEntity, Nothing, pHouseID, pStreet1, pStreet2, pDistrict, pCity, pCounty, pCountry, pPostcode, pAPIType)

        Return lCtInputDefendantPersonalDetails
    End Function

    ''' <summary>
    ''' Builds referral-source details from pCase. The source code selects which extra field is
    ''' required: "R" needs both the CMC name and the authorisation number, "W" needs the website,
    ''' and "O" needs the source text.
    ''' </summary>
    Private Function SetReferralSourceInfo(pAPIType As String) As Object
        If pCase.ReferralSource = Nothing Then
            Throw New Exception("Referral Source required. Please provide In the Other Info Tab")
        End If

        Dim lCMCName As String = Nothing
        Dim lCMCAuthNo As String = Nothing
        Dim lReferralMedia As String = Nothing
        Dim lReferralSource As String = Nothing


        ' For example, source "R" with both CMC fields present fills lCMCName and lCMCAuthNo,
        ' while lReferralMedia and lReferralSource stay Nothing.
        If pCase.ReferralSource = "R"c Then
            If String.IsNullOrEmpty(pCase.ReferralCMCName) Then
                Throw New Exception("Referral CMC Company Name required")
            End If
            If String.IsNullOrEmpty(pCase.ReferralMOJCMCAuthNo) Then
                Throw New Exception("Referral MOJ CMC Authorisation Number required")
            End If
            lCMCName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralCMCName))
            lCMCAuthNo = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralMOJCMCAuthNo))
        End If

        ' For any code other than "R", "W" or "O", none of the optional fields is filled, and the
        ' code is still parsed into the enum below.
        If pCase.ReferralSource = "W"c Then
            If String.IsNullOrEmpty(pCase.ReferralSourceWebsite) Then
                Throw New Exception("Referral Source Website required")
            End If
            lReferralMedia = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralSourceWebsite))
        End If

        If pCase.ReferralSource = "O"c Then
            If String.IsNullOrEmpty(pCase.ReferralSourceSource) Then
                Throw New Exception("Referral Source Source required")
            End If
            lReferralSource = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.ReferralSourceSource))
        End If
        Dim lctInputReferralSourceInfoValue = New Object
        If pAPIType = "rta" Then
            ' The source character is parsed as an enum member name, so a code with no matching
            ' name makes Enum.Parse throw.
            lctInputReferralSourceInfoValue = New CtInputReferralSourceInfo(CType([Enum].Parse(GetType(C32ReferralSource), pCase.ReferralSource), C32ReferralSource), lCMCName, lCMCAuthNo, lReferralMedia, lReferralSource)
        Else
            lctInputReferralSourceInfoValue = New CtInputReferralSourceInfo(CType([Enum].Parse(GetType(C32ReferralSourceElpl), pCase.ReferralSource), C32ReferralSource), lCMCName, lCMCAuthNo, lReferralMedia, lReferralSource)
        End If

        Return lctInputReferralSourceInfoValue
    End Function
    ''' <summary>
    ''' Validates the address fields and builds a CtInputAddress, sending one house identifier
    ''' either as a number or as a name. The address type is always NotKnown.
    ''' </summary>
    Private Function SetAddress(
                     pEntity As String,
                     pOrgID As String,
                     pHouseID As String,
                     pStreet1 As String,
                     pStreet2 As String,
                     pDistrict As String,
                     pCity As String,
                     pCounty As String,
                     pCountry As String,
                     pPostcode As String,
                     pAPIType As String) As Object
        ' The house and street checks are skipped only when pOrgID equals gMIBOrgID; the town and
        ' country checks below apply in every case.
        If pOrgID <> gMIBOrgID Then

            If pHouseID = Nothing OrElse pHouseID.Trim = "" Then
                Throw New Exception(pEntity & ": House ID or House Number is required" & If(pOrgID = Nothing, "", " for " & pOrgID))
            End If
            ' Both the house ID and the first street line have a limit of 32 characters, and a
            ' longer value raises an error instead of being truncated.
            If pHouseID.Length > 32 Then
                Throw New Exception(pEntity & ": House ID or House Number '" & pHouseID & "' is too long. Please shorten to 32 characters for " & pOrgID)
            End If

            If pStreet1 = Nothing OrElse pStreet1.Trim = "" Then
                Throw New Exception(pEntity & ": Street is required for " & pOrgID)
            End If
            If pStreet1.Length > 32 Then
                Throw New Exception(pEntity & ": Street1 '" & pStreet1 & "' is too long. Please shorten to 32 characters for " & pOrgID)
            End If

        End If

        ' The town comes from pCity; postcode, district, county and Street2 are never checked.
        If pCity = Nothing OrElse pCity.Trim = "" Then
            Throw New Exception(pEntity & ": Town is required for " & pOrgID)
        End If

        If pCountry = Nothing OrElse pCountry.Trim = "" Then
            Throw New Exception(pEntity & ": Country is required for " & pOrgID)
        End If

        Dim lHouseNumber, lHouseName As String
        ' For example, "12" is numeric and goes to the house number with an empty name, while
        ' "Flat 2" goes to the house name with an empty number.
        If IsNumeric(pHouseID) Then
            lHouseNumber = pHouseID
            lHouseName = ""
        Else
            lHouseNumber = ""
            lHouseName = pHouseID
        End If

        ' The arguments follow the order the constructor expects: country, postcode, district,
        ' county, city, two street lines, house name, house number and address type.
        Return New CtInputAddress(pCountry, pPostcode, pDistrict, pCounty, pCity, pStreet1, pStreet2, lHouseName, lHouseNumber, C01AddressType.NotKnown)

    End Function
    ''' <summary>
    ''' Builds the application-data document from pCase and pClient. A client whose FriendReason is
    ''' "Minor" is treated as rapid release, which turns off the OIC reference check and its
    ''' assignment. Claim value, claim type and notification date are then set before the details
    ''' are wrapped in the document type for the API.
    ''' </summary>
    Private Function SetDocumentInputApplicationData(pAPIType As String) As Object
        Dim lRapidRelease As Boolean
        If pClient.FriendReason = "Minor" Then
            lRapidRelease = True
        Else
            lRapidRelease = False
        End If
        ' The OIC reference is required only when all three conditions hold: subtype "A", not
        ' rapid release, and an incident on or after gMay312021.
        If pCase.CaseSubType = "A" AndAlso Not lRapidRelease AndAlso pCase.Incident >= gMay312021 Then
            If String.IsNullOrWhiteSpace(pCase.OICReference) Then
                Throw New Exception("OIC Reference Required")
            End If
        End If
        Dim lCtInputClaimDetails = New Object
        If pAPIType = "rta" Then
            lCtInputClaimDetails = New CtInputClaimDetails
            ' Both branches set the same signatory. Each assignment must follow the matching
            ' constructor, because the variable starts as a bare Object.
            lCtInputClaimDetails.Signatory = C16SignatoryType.Adviser
        Else
            lCtInputClaimDetails = New CtInputClaimDetailsElpl
            lCtInputClaimDetails.Signatory = C16SignatoryType.Adviser
        End If

        lCtInputClaimDetails.RetainedCopy = True


        ' The reference is attached only when pCase.ProcessVersion is also above
        ' gRapidRelease_6_ProcessVersion and the reference is neither empty nor exactly "OIC-". A
        ' reference that passed the earlier check can still be left off here.
        If pCase.CaseSubType = "A" AndAlso Not lRapidRelease AndAlso pCase.ProcessVersion > gRapidRelease_6_ProcessVersion AndAlso pCase.Incident >= gMay312021 AndAlso
                    (Not String.IsNullOrEmpty(pCase.OICReference) And pCase.OICReference <> "OIC-") Then
            lCtInputClaimDetails.OicReferenceNumber = pCase.OICReference

        End If

        ' OIC Ref is within the Case Table, so can be acquired from pCase.
        ' pCase.ProcessVersion > gRapidRelease_6_ProcessVersion required to ensure pCase.OICReference was populated
        lCtInputClaimDetails.ClaimValue = CType(IIf(pCase.ClaimValue > 10000, CtInputClaimDetails.ClaimValueEnum.MoreThan10000, CtInputClaimDetails.ClaimValueEnum.Not10000OrLess), CtInputClaimDetails.ClaimValueEnum)


        'ApplicationType
        'Determines if the Case is ELPL or Disease (Occupational, Asbestos or RTD)
        '1 : Occupational Stress
        '2 : RTD
        '3 : Asbestos
        If pCase.CaseSubType = "DA" Then
            ' Only subtypes "DA", "DB" and "C" get a claim type. Other subtypes, including "A",
            ' leave ClaimType unset.
            lCtInputClaimDetails.ClaimType = CtInputClaimDetailsElpl.ClaimTypeEnum.Occupational_Stress
        ElseIf pCase.CaseSubType = "DB" Then
            lCtInputClaimDetails.ClaimType = CtInputClaimDetailsElpl.ClaimTypeEnum.RTD
        ElseIf pCase.CaseSubType = "C" Then
            lCtInputClaimDetails.ClaimType = CtInputClaimDetailsElpl.ClaimTypeEnum.Asbestos
        End If
        ' The notification date is the current local time, taken when the document is built, and
        ' is set only for these three subtypes.
        If pCase.CaseSubType = "DA" Or pCase.CaseSubType = "DB" Or pCase.CaseSubType = "C" Then
            lCtInputClaimDetails.NotificationDate = Now()
        End If

        Dim lDocumentInputApplicationData = New Object()

        ' The document wrapper must match the claim-details type chosen above, so both branches
        ' test pAPIType in the same way.
        If pAPIType = "rta" Then
            lDocumentInputApplicationData = New DocumentInputApplicationData(lCtInputClaimDetails)
        Else
            lDocumentInputApplicationData = New DocumentInputApplicationDataElpl(lCtInputClaimDetails)
        End If
        Return lDocumentInputApplicationData
    End Function

End Class
