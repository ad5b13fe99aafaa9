' Builds the Claims Portal model objects for the claimant, the defendant, the defendant's insurer
' and the vehicles. It reads the class-level pCase, pClient, pDefendant, pDefInsurance, pDVehicle
' and pAccident, and throws an Exception with a user-facing message as soon as a required value is
' missing. SetClaimantDetails and SetDefendantDetails are the entry points. The defendant path
' calls SetInsurerInformation, SetVehicle, and either SetDefendantCompanyDetails or
' SetDefendantPersonalDetails. pAPIType "rta" selects the RTA model types, and any other value
' selects the Elpl variants. Several methods scan pCase.Defendants for a primary defendant marked
' uninsured, which changes the insurer type and the required vehicle fields. Free text is passed
' through thisRMRXMLUtils.StringToByteArray and decoded as UTF-8 before it is stored in a model
' field.
Option Explicit On

Imports System.Text
Imports SOLMELIN.ClaimsPortal.Model


Partial Public Class ClaimsPortalJSON


    ''' <summary>
    ''' Validates the client, then returns a CtInputClaimantDetails for "rta" or a
    ''' CtInputClaimantDetailsElpl otherwise. The return is untyped, so callers receive an Object.
    ''' It can also write back to pClient.NINumber, so pClient may change after the call.
    ''' </summary>
    Private Function SetClaimantDetails(ByVal pAPIType As String)
        Dim wClaimantPersonalDetails As Object

        ' Starts as an empty vehicle, so an "rta" claim whose subtype is not "A" still passes a
        ' vehicle object, with no values set, to the constructor.
        Dim wClaimentVehicle As SOLMELIN.ClaimsPortal.Model.CtVehicle = New SOLMELIN.ClaimsPortal.Model.CtVehicle(Nothing, Nothing, Nothing, 0, Nothing)

        '**  Validation Checks  **

        If (pClient.NINumber = Nothing OrElse pClient.NINumber.Trim = "") And (pClient.ReasonNoNINumber = Nothing OrElse pClient.ReasonNoNINumber.Trim = "") Then
            ' Either an NI number or a reason for having none must be present. A value that is
            ' only whitespace counts as missing.
            Throw New Exception("NI Number Or Reason Why No NI Number required")
        End If

        If String.IsNullOrEmpty(pClient.Profession) Then
            Throw New Exception("Occupation/Profession required")
        End If

        ' Applies only to subtype "A" on a process version above gRapidRelease_3_ProcessVersion. A
        ' reference equal to the literal "ASKCUEPI" is rejected the same way as an empty one.
        If pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion AndAlso (String.IsNullOrEmpty(pCase.ASKCUEPIReference) Or pCase.ASKCUEPIReference = "ASKCUEPI") Then Throw New Exception("ASK CUE PI Reference Required. Please provide In other information tab.")

        Dim wMinor As Boolean

        ' Minor status comes only from FriendReason being exactly "Minor". Any other reason,
        ' including Nothing, gives False.
        If pClient.FriendReason = "Minor" Then
            wMinor = True
        Else
            wMinor = False
        End If

        wClaimantPersonalDetails = SetClaimantPersonalDetails("Client", pClient.HouseID, pClient.Street1, pClient.Street2, pClient.District, pClient.Town, pClient.County, pClient.Country, pClient.Postcode, pClient.MiddleName, pClient.Gender, pClient.Surname, pClient.Title, pClient.Forename, pClient.DateofBirth, pAPIType)

        ' Only subtype "A" gets a vehicle. Only the registration is supplied, so engine size 0 and
        ' Nothing for make, colour and model leave those fields unset by SetClientVehicle.
        If pCase.CaseSubType = "A" Then wClaimentVehicle = SetClientVehicle("Client Vehicle", 0, Nothing, pClient.Registration, Nothing, Nothing)

        ' A blank NI number is stored back on pClient as Nothing, so the model receives no value
        ' rather than whitespace. The check at the top has already ensured that a reason is
        ' present in that case.
        If String.IsNullOrWhiteSpace(pClient.NINumber) Then
            pClient.NINumber = Nothing
        End If

        Dim wEmploymentPeriodValue As String = Nothing
        Dim wPeriodOfExpousureValue As String = Nothing
        ' Employment period and period of exposure are filled only for subtype "DB". For other
        ' subtypes the Elpl constructor receives Nothing for both.
        If pCase.CaseSubType = "DB" Then
            wEmploymentPeriodValue = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pClient.EmploymentPeriod))
            wPeriodOfExpousureValue = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.PeriodOfExposure))

        End If

        Dim wClaimantDetails As Object = New Object()

        ' The RTA type carries the vehicle and the ASK CUE reference. The Elpl type carries the
        ' employment and exposure values instead.
        If pAPIType = "rta" Then
            wClaimantDetails = New SOLMELIN.ClaimsPortal.Model.CtInputClaimantDetails(wClaimantPersonalDetails, wClaimentVehicle, pClient.Profession, wMinor, pClient.NINumber, pClient.ReasonNoNINumber, pCase.ASKCUEPIReference)
        Else
            wClaimantDetails = New SOLMELIN.ClaimsPortal.Model.CtInputClaimantDetailsElpl(wClaimantPersonalDetails, pClient.Profession, wMinor, pClient.NINumber, pClient.ReasonNoNINumber, wEmploymentPeriodValue, wPeriodOfExpousureValue)
        End If


        Return wClaimantDetails


    End Function


    ''' <summary>
    ''' Validates the defendant data and returns a CtInputDefendantDetails for "rta" or a
    ''' CtInputDefendantDetailsElpl otherwise. Names, addresses, policy and vehicle come from the
    ''' class-level pDefendant, pDefInsurance and pDVehicle. The loop variable supplies only the
    ''' uninsured fields.
    ''' </summary>
    Private Function SetDefendantDetails(ByVal pAPIType As String)

        Dim wDefendantPersonalDetails
        Dim wDefendentVehicle As SOLMELIN.ClaimsPortal.Model.CtInputVehicle
        Dim wInsurerInfo
        Dim wDefendantCompDetails
        Dim wDefendantStatus As SOLMELIN.ClaimsPortal.Model.CtInputDefendantDetails.DefendantStatusEnum
        Dim wPolicyNumber As String

        'Defendant Uninsured Details
        Dim wApproxAge As Integer
        Dim wDescription As String
        Dim wHowDetailsobtained As String


        Dim wPrimaryDefendant As Boolean = False

        ' Every defendant flagged primary is validated and fills the working variables. If there
        ' are several primaries, each pass overwrites the last, so the final primary in the list
        ' wins.
        For Each wDefendant As SOLMELIN.DefendantInfo In pCase.Defendants

            If wDefendant.PrimaryDefendant = True Then
                wPrimaryDefendant = True

                'MIB Checks 

                If wDefendant.Uninsured = "Y" Then
                    ' For an uninsured (MIB) primary defendant, the approximate age must be at
                    ' least 1. A description and the way the details were obtained are also
                    ' required.
                    If wDefendant.ApproxAge = Nothing OrElse wDefendant.ApproxAge < 1 Then
                        Throw New Exception("For MIB Claims, the Defendant's Approx Age is required. Also check that it's not entered as a negative number")
                    End If

                    If wDefendant.Description = Nothing OrElse wDefendant.Description.Trim = "" Then
                        Throw New Exception("For MIB Claims, the Defendant's Description is required")
                    End If

                    If wDefendant.HowDetailsObtained = Nothing OrElse wDefendant.HowDetailsObtained.Trim = "" Then
                        Throw New Exception("For MIB Claims, how the defendant's details were obtained is required")
                    End If

                    ' A policy number is required whether or not the primary defendant is
                    ' uninsured.
                    If pDefInsurance.PolicyNumber = Nothing OrElse pDefInsurance.PolicyNumber.Trim = "" Then
                        Throw New Exception("Defendant's Insurance Policy Number is required")
                    End If

                ElseIf pDefInsurance.PolicyNumber = Nothing OrElse pDefInsurance.PolicyNumber.Trim = "" Then
                    Throw New Exception("Defendant's Insurance Policy Number is required")
                End If

                ' IsCorporate on the title chooses the branch. A company gets company details and
                ' status B, and its company name is Forename, a space and MiddleName. A person
                ' gets personal details and status P. Only one of the two detail variables is
                ' assigned, and the other stays Nothing in the constructor call.
                If IsCorporate(pDefendant.Title) Then
                    wDefendantCompDetails = SetDefendantCompanyDetails(False, pDefendant.HouseID, pDefendant.Street1, pDefendant.Street2, pDefendant.District, pDefendant.Town, pDefendant.County, pDefendant.Country, pDefendant.Postcode, pDefendant.Forename & " " & pDefendant.MiddleName, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, pAPIType)
                    wDefendantStatus = SOLMELIN.ClaimsPortal.Model.CtInputDefendantDetails.DefendantStatusEnum.B

                    If pCase.CaseSubType = "A" Then Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pDefendant.Surname))
                Else

                    wDefendantPersonalDetails = SetDefendantPersonalDetails("Defendant", pDefendant.HouseID, pDefendant.Street1, pDefendant.Street2, pDefendant.District, pDefendant.Town, pDefendant.County, pDefendant.Country, pDefendant.Postcode, pDefendant.MiddleName, pDefendant.Gender, pDefendant.Surname, pDefendant.Title, pDefendant.Forename, pDefendant.DateofBirth, pAPIType)
                    wDefendantStatus = SOLMELIN.ClaimsPortal.Model.CtInputDefendantDetails.DefendantStatusEnum.P
                End If

                ' Age, description and how the details were obtained are set only for an uninsured
                ' defendant. Otherwise the defaults (0 and Nothing) reach the RTA constructor.
                If wDefendant.Uninsured = "Y" Then
                    wApproxAge = wDefendant.ApproxAge
                    wDescription = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(wDefendant.Description))
                    wHowDetailsobtained = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(wDefendant.HowDetailsObtained))
                End If

                wPolicyNumber = pDefInsurance.PolicyNumber

                ' Make and Model on pDVehicle are passed trimmed; a missing value is passed as an
                ' empty string.
                If pCase.CaseSubType = "A" Then
                    'Set the Vehicle node
                    wDefendentVehicle = SetVehicle("Defendant Vehicle", "Vehicle", pDVehicle.EngineSize, If(pDVehicle.Make, "").Trim, pDVehicle.Registration, pDVehicle.Colour, If(pDVehicle.Model, "").Trim)
                End If

                ' Insurer information is built once for each primary defendant, from the same
                ' pDefInsurance record each time.
                wInsurerInfo = SetInsurerInformation("InsurerInformation", pDefInsurance.InsuranceCompanyID, pAPIType)

            End If

        Next

        ' Without this check, the constructors below would receive unassigned variables.
        If Not wPrimaryDefendant Then
            Throw New Exception("At least one Primary Defendant Required. Please Tick Wholly Partly Responsible on the Defendant Details")
        End If

        Dim wDefendantDetailsValue As Object = New Object()

        ' Only the RTA type carries the vehicle and the uninsured-defendant fields. The "" and
        ' Nothing arguments fill positions this code does not supply.
        If pAPIType = "rta" Then
            wDefendantDetailsValue = New SOLMELIN.ClaimsPortal.Model.CtInputDefendantDetails(wDefendantPersonalDetails, wDefendentVehicle, wInsurerInfo, wDefendantCompDetails, wDefendantStatus, "", wPolicyNumber, Nothing, wApproxAge, wDescription, wHowDetailsobtained)
        Else
            wDefendantDetailsValue = New SOLMELIN.ClaimsPortal.Model.CtInputDefendantDetailsElpl(wDefendantPersonalDetails, wInsurerInfo, wDefendantCompDetails, wDefendantStatus, wPolicyNumber)
        End If
        Return wDefendantDetailsValue

    End Function

    ''' <summary>
    ''' Loads the insurer organisation through GetOrgDetails on gConn. It requires a name and both
    ''' alternative IDs, which identify the insurer on the Claims Portal. pInsurerID must be a
    ''' non-Nothing string because Trim is called on it directly.
    ''' </summary>
    Private Function SetInsurerInformation(ByVal pNodeId As String, ByVal pInsurerID As String, ByVal pAPIType As String)

        If pInsurerID.Trim = "" Then Throw New Exception("Defendant's Insurer Details are required")

        Dim wOrgData As SOLMELIN.BasicOrgDetails = (New SOLMELIN.Org With {.ID = pInsurerID}).GetOrgDetails(gConn, False)

        If wOrgData.Name = Nothing OrElse wOrgData.Name.Trim = "" Then
            Throw New Exception("Defendant's  Insurance Company Name is required")
        End If

        If wOrgData.AlternativeID = Nothing OrElse wOrgData.AlternativeID.Trim = "" Then
            Throw New Exception("Defendant's Insurance Alterntive ID is required. Please select an Insurer that's on the Claims Portal Database")
        End If

        If wOrgData.AlternativeID2 = Nothing OrElse wOrgData.AlternativeID2.Trim = "" Then
            Throw New Exception("Defendant's  Insurance Alternative ID2 is required. Please select an Insurer that's on the Claims Portal Database")
        End If

        ' The case counts as uninsured if any primary defendant is marked "Y". The scan stops at
        ' the first match.
        Dim pUninsuredCase As Boolean = False

        For Each wDefendantPrimary As SOLMELIN.DefendantInfo In pCase.Defendants
            If wDefendantPrimary.PrimaryDefendant AndAlso wDefendantPrimary.Uninsured = "Y" Then
                pUninsuredCase = True
                Exit For
            End If
        Next

        ' The insurer type defaults to "I" and becomes "M" only for subtype "A" with an uninsured
        ' primary. For example, subtype "A" with an uninsured primary gives "M", while subtype
        ' "DB" stays "I" whatever the flags say.
        Dim wInsurerType As String = "I"

        If pCase.CaseSubType = "A" Then
            If pUninsuredCase Then
                wInsurerType = "M"
            Else
                wInsurerType = "I"
            End If

        End If

        Dim wInsurerInformation As Object = New Object()

        If pAPIType = "rta" Then
            ' Enum.Parse maps the letter to the C13InsurerTypeR3 member of that name. The Elpl
            ' type takes no insurer type, so wInsurerType is ignored on that path.
            wInsurerInformation = New SOLMELIN.ClaimsPortal.Model.CtInputInsurerInformation(wOrgData.Name, True, wOrgData.AlternativeID, wOrgData.AlternativeID2, System.Enum.Parse(GetType(SOLMELIN.ClaimsPortal.Model.C13InsurerTypeR3), wInsurerType))
        Else
            wInsurerInformation = New SOLMELIN.ClaimsPortal.Model.CtInputInsurerInformationElpl(wOrgData.Name, True, wOrgData.AlternativeID, wOrgData.AlternativeID2)
        End If

        wOrgData = Nothing

        Return wInsurerInformation

    End Function


    ''' <summary>
    ''' Builds the claimant's CtVehicle after checking the registration and, for an uninsured case
    ''' on the "Defendant Vehicle" entity, make, model and colour. pEntity prefixes every error
    ''' message.
    ''' </summary>
    Private Function SetClientVehicle(ByVal pEntity As String, ByVal pEngineSize As Integer, ByVal pMake As String, ByVal pVRN As String, ByVal pColour As String, ByVal pModel As String) As SOLMELIN.ClaimsPortal.Model.CtVehicle

        Dim wClientVehicle As New SOLMELIN.ClaimsPortal.Model.CtVehicle(Nothing, Nothing, Nothing, 0, Nothing)

        ' Pedestrians, cyclists and passengers whose defendant was the driver skip all vehicle
        ' checks. Their vehicle may therefore be returned with no fields set.
        If Not (pCase.ClientStatus = "Pedestrian" Or pCase.ClientStatus = "Cyclist" Or (pCase.ClientStatus = "Passenger (or on vehicle owned by someone else)" And pCase.DefIsDriver = "Y")) Then

            If (pVRN = Nothing OrElse pVRN.Trim = "") And Not (pCase.ClientStatus = "Passenger (or on vehicle owned by someone else)" And pCase.DefIsDriver = "Y") Then
                Throw New Exception(pEntity & ": Vehicle Registration (VRN) is required")
            End If

            Dim wUninsuredCase As Boolean = False

            For Each wDefendantPrimary As SOLMELIN.DefendantInfo In pCase.Defendants
                If wDefendantPrimary.PrimaryDefendant = True AndAlso wDefendantPrimary.Uninsured = "Y" Then
                    wUninsuredCase = True
                    Exit For
                End If
            Next

            ' Make, model and colour become mandatory only when an uninsured primary defendant
            ' exists and pEntity is exactly "Defendant Vehicle".
            If wUninsuredCase And pEntity = "Defendant Vehicle" Then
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

        If Not pEngineSize = 0 AndAlso Not pEngineSize = 0 Then
            wClientVehicle.EngineSize = pEngineSize
        End If

        ' Make is cut to 14 characters and model, below, to 30, then trimmed. For example,
        ' "Volkswagen Commercial" (21 characters) becomes "Volkswagen Com".
        If Not pMake = Nothing AndAlso Not pMake = "" Then
            If pMake.Trim.Length > 14 Then
                pMake = pMake.Substring(0, 14)
            End If
            wClientVehicle.Make = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pMake.Trim))
        End If

        ' The registration is neither trimmed nor shortened before conversion.
        If Not pVRN = Nothing AndAlso Not pVRN = "" Then
            wClientVehicle.Vrn = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pVRN))
        End If

        If Not pColour = Nothing AndAlso Not pColour = "" Then
            wClientVehicle.Color = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pColour))
        End If

        If Not pModel = Nothing AndAlso Not pModel = "" Then
            If pModel.Trim.Length > 30 Then
                pModel = pModel.Substring(0, 30)
            End If
            wClientVehicle.Model = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pModel.Trim))
        End If

        Return wClientVehicle

    End Function

    ''' <summary>
    ''' Applies the same status exemptions and uninsured checks as SetClientVehicle, but returns a
    ''' CtInputVehicle. SetDefendantDetails passes make and model trimmed, with "" for a missing
    ''' value, so an uninsured defendant vehicle without a make fails the Make check.
    ''' </summary>
    Private Function SetVehicle(ByVal pEntity As String, ByVal pNodeId As String, ByVal pEngineSize As Integer, ByVal pMake As String, ByVal pVRN As String, ByVal pColour As String, ByVal pModel As String) As SOLMELIN.ClaimsPortal.Model.CtInputVehicle


        If Not (pCase.ClientStatus = "Pedestrian" Or pCase.ClientStatus = "Cyclist" Or (pCase.ClientStatus = "Passenger (or on vehicle owned by someone else)" And pCase.DefIsDriver = "Y")) Then

            If ((pVRN = Nothing OrElse pVRN.Trim = "") And Not (pCase.ClientStatus = "Passenger (or on vehicle owned by someone else)" And pCase.DefIsDriver = "Y")) Then
                Throw New Exception(pEntity & ": Vehicle Registration (VRN) is required")
            End If

            Dim wUninsuredCase As Boolean = False

            For Each wDefendantPrimary As SOLMELIN.DefendantInfo In pCase.Defendants
                If wDefendantPrimary.PrimaryDefendant = True AndAlso wDefendantPrimary.Uninsured = "Y" Then
                    wUninsuredCase = True
                    Exit For
                End If
            Next


            If wUninsuredCase And pEntity = "Defendant Vehicle" Then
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


        ' The constructor receives the raw registration. When pVRN is non-empty, it is replaced
        ' below by the converted value.
        Dim wVehicle As New SOLMELIN.ClaimsPortal.Model.CtInputVehicle(pVRN, Nothing, Nothing, 0, Nothing)

        If Not pEngineSize = 0 AndAlso Not pEngineSize = 0 Then
            wVehicle.EngineSize = pEngineSize
        End If

        ' The length limits match SetClientVehicle: 14 characters for make and 30 for model, then
        ' trimmed.
        If Not pMake = Nothing AndAlso Not pMake = "" Then
            If pMake.Trim.Length > 14 Then
                pMake = pMake.Substring(0, 14)
            End If
            wVehicle.Make = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pMake.Trim))
        End If

        If Not pVRN = Nothing AndAlso Not pVRN = "" Then
            wVehicle.Vrn = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pVRN))
        End If

        If Not pColour = Nothing AndAlso Not pColour = "" Then
            wVehicle.Color = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pColour))
        End If

        If Not pModel = Nothing AndAlso Not pModel = "" Then
            If pModel.Trim.Length > 30 Then
                pModel = pModel.Substring(0, 30)
            End If
            wVehicle.Model = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pModel.Trim))
        End If

        Return wVehicle

    End Function


    ''' <summary>
    ''' Looks up the insurer organisation and fills the policy number, company name and an address
    ''' from the organisation record through SetAddress. The organisation's ID is passed to
    ''' SetAddress along with its address fields.
    ''' </summary>
    Private Function SetInsuranceCompanyDetails(ByVal pEntity As String, ByVal pInsurerID As String, ByVal pPolicyNumber As String, ByVal pAPIType As String) As SOLMELIN.ClaimsPortal.Model.CtInputInsuranceCompanyDetails

        Dim wInsuranceCompanyDetails As New SOLMELIN.ClaimsPortal.Model.CtInputInsuranceCompanyDetails(Nothing, Nothing, Nothing)

        If pInsurerID.Trim = "" Then Throw New Exception(pEntity & ": Details are required")

        Dim wOrgData As SOLMELIN.BasicOrgDetails = (New SOLMELIN.Org With {.ID = pInsurerID}).GetOrgDetails(gConn, False)

        If wOrgData.Name = Nothing OrElse wOrgData.Name.Trim = "" Then
            Throw New Exception(pEntity & ": Company Name is required")
        End If

        ' An insurer whose ID equals gMIBOrgID needs no policy number. Every other insurer must
        ' supply a non-blank one.
        If Not pInsurerID = gMIBOrgID Then 'No policy number required for MIB cases
            If pPolicyNumber = Nothing OrElse pPolicyNumber.Trim = "" Then Throw New Exception(pEntity & ": Policy Number is required")
        End If

        ' The policy number goes through the same conversion even when it was allowed to be empty.
        wInsuranceCompanyDetails.PolicyNumber = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pPolicyNumber))
        wInsuranceCompanyDetails.CompanyName = Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(wOrgData.Name))

        wInsuranceCompanyDetails.Address = SetAddress(pEntity, wOrgData.ID, wOrgData.HouseID, wOrgData.Street1, wOrgData.Street2, wOrgData.District, wOrgData.Town, wOrgData.County, wOrgData.Country, wOrgData.Postcode, pAPIType)

        wOrgData = Nothing


        Return wInsuranceCompanyDetails

    End Function


    ''' <summary>
    ''' For either pAPIType the result is a CtInputDefendantCompanyDetails. Its address comes from
    ''' SetAddress, with the company name as the entity label and Nothing as the organisation ID.
    ''' pClaimsRepresentativeNode takes no part in building it.
    ''' </summary>
    Private Function SetDefendantCompanyDetails(ByVal pClaimsRepresentativeNode As Boolean, ByVal pHouseID As String, ByVal pStreet1 As String, ByVal pStreet2 As String, ByVal pDistrict As String, ByVal pCity As String, ByVal pCounty As String, ByVal pCountry As String, ByVal pPostcode As String, ByVal pCompanyName As String, ByVal pContactName As String, ByVal pContactMiddleName As String, ByVal pContactSurname As String, ByVal pReferenceNumber As String, ByVal pEmailAddress As String, ByVal pTelephoneNumber As String, ByVal pPolicyNumber As String, ByVal pAPIType As String)

        Dim wDefendantCompDetails As Object = New Object()

        If pAPIType = "rta" Then
            wDefendantCompDetails = New SOLMELIN.ClaimsPortal.Model.CtInputDefendantCompanyDetails(SetAddress(pCompanyName, Nothing, pHouseID, pStreet1, pStreet2, pDistrict, pCity, pCounty, pCountry, pPostcode, pAPIType), pCompanyName, pEmailAddress, pContactName, pContactMiddleName, pContactSurname, pTelephoneNumber, pReferenceNumber, pPolicyNumber, Nothing)
        Else
            wDefendantCompDetails = New SOLMELIN.ClaimsPortal.Model.CtInputDefendantCompanyDetails(SetAddress(pCompanyName, Nothing, pHouseID, pStreet1, pStreet2, pDistrict, pCity, pCounty, pCountry, pPostcode, pAPIType), pCompanyName, pEmailAddress, pContactName, pContactMiddleName, pContactSurname, pTelephoneNumber, pReferenceNumber, pPolicyNumber, Nothing)
        End If

        Return wDefendantCompDetails

    End Function

End Class
