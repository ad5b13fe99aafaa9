' Validates a case's accident details and builds the accident-data part of a claims portal
' request, reading case, accident, police, bus, vehicle, defendant and insurance values from
' fields shared across this partial class. Every check runs first and throws an Exception whose
' message is meant for the user, so nothing is built for a case that fails any rule. The API type
' string picks between the "rta" document, which carries a bus/coach block, and the Elpl document,
' which does not. Case subtype "A" fills claimant type, seatbelt, police, weather, road,
' circumstance and bus details, while subtypes "DA", "DB" and "C" fill incident-reported and, for
' "DA", claimant-location data. Free text passes through thisRMRXMLUtils.StringToByteArray and
' UTF-8 decoding before it is stored.
Imports RestSharp
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Math

Imports NorteVo.XMLUtils
Imports cUnleashed
Imports SOLMELIN


Partial Public Class ClaimsPortalJSON

#Region "Private - Accident Data"

    ''' <summary>
    ''' Returns Object because the result is either a DocumentInputAccidentData or a
    ''' DocumentInputAccidentDataElpl, depending on pAPIType. The details object is also held as
    ''' Object, so later property assignments are late-bound and only succeed where the runtime type
    ''' has that member.
    ''' </summary>
    Private Function SetDocumentInputAccidentData(ByVal pAPIType As String) As Object
        Dim pCtInputDriverPersonalDetails As SOLMELIN.ClaimsPortal.Model.CtInputDriverPersonalDetails
        Dim pCtInputVehicleOwnerPersonalDetails As SOLMELIN.ClaimsPortal.Model.CtInputVehicleOwnerPersonalDetails
        Dim pCtVehicle As SOLMELIN.ClaimsPortal.Model.CtVehicle
        Dim pCtInputInsuranceCompanyDetails As SOLMELIN.ClaimsPortal.Model.CtInputInsuranceCompanyDetails

        Dim pCtInputAccidentDetails As Object
        Dim pCtInputBusCoach As SOLMELIN.ClaimsPortal.Model.CtInputBusCoach
        ' The condition objects are created up front so they can be handed to the "rta"
        ' constructor. They are filled in only inside the subtype "A" branch further down.
        Dim pCtWeatherConditions As New SOLMELIN.ClaimsPortal.Model.CtWeatherConditions
        Dim pCtRoadConditions As New SOLMELIN.ClaimsPortal.Model.CtRoadConditions
        Dim pCtAccidentCircumstances As New SOLMELIN.ClaimsPortal.Model.CtAccidentCircumstances
        Dim pCtPoliceDetails As New SOLMELIN.ClaimsPortal.Model.CtPoliceDetails

        Dim pDocumentInputAccidentData As Object

        ' This is an exact, case-sensitive match, so any value other than "rta" produces the Elpl
        ' details type.
        If pAPIType = "rta" Then
            ' The driver, owner, vehicle and insurance arguments are still Nothing here. For
            ' passenger claims they are assigned later as Driver, Owner, Vehicle and
            ' InsuranceCompanyInformation.
            pCtInputAccidentDetails = New SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails(pCtInputDriverPersonalDetails, pCtInputVehicleOwnerPersonalDetails, pCtVehicle, pCtInputInsuranceCompanyDetails, pCtWeatherConditions, pCtRoadConditions, pCtAccidentCircumstances, pCtPoliceDetails, CType(Nothing, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails.ClaimantTypeEnum), Nothing, Nothing, Nothing, Nothing, pCase.Incident, pAccident.TimeOfAccident, pAccident.Location, pAccident.AccidentDetails)
        Else
            pCtInputAccidentDetails = New SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetailsElpl(pCase.Incident, pAccident.TimeOfAccident, pAccident.Location, pAccident.AccidentDetails, Nothing, Nothing, Nothing, Nothing)
        End If

        ' The bus/coach object is always created, but it is filled only for subtype "A" and sent
        ' only in the "rta" wrapper.
        pCtInputBusCoach = New SOLMELIN.ClaimsPortal.Model.CtInputBusCoach

        'Exposure has a Client Status (eg - Driver, Passenger, Pedestrian)
        If pCase.CaseSubType = "A" Then
            ' In VB a Nothing string compares equal to "", so this test plus the Trim test rejects
            ' Nothing, empty and whitespace-only statuses.
            If pCase.ClientStatus = Nothing OrElse pCase.ClientStatus.Trim = "" Then
                Throw New Exception("Client Status (Driver/Passenger/Pedestrian etc..) Required")
            Else
                ' These statuses are exempt from the seatbelt requirement. They must match the
                ' status strings used in the claimant-type Select below exactly, including
                ' "Motrocyclist" as written. For example, a "Driver" with SeatBeltsWorn unset
                ' throws, while a "Cyclist" does not.
                If Not (pCase.ClientStatus = "Pedestrian" Or pCase.ClientStatus = "Cyclist" Or pCase.ClientStatus = "Vehicle Owner but Not Driving" Or pCase.ClientStatus = "Motrocyclist") Then
                    If pAccident.SeatBeltsWorn = Nothing Then
                        Throw New Exception("Was the Client wearing a Seatbelt is required")
                    End If
                End If
            End If
        End If


        ' Subtype "DB" skips the date and time checks, and further down its AccidentDate and
        ' AccidentTime are sent as Nothing.
        If pCase.CaseSubType <> "DB" Then
            If pCase.Incident = Nothing Then
                Throw New Exception("Accident Date is required")
            End If

            If pAccident.TimeOfAccident = Nothing OrElse pAccident.TimeOfAccident.Trim = "" Then
                Throw New Exception("Accident Time is required")
            End If

            ' The time must be exactly HH:MM with hours 00-23 and minutes 00-59. For example,
            ' "09:05" and "23:59" pass, while "9:05", "24:00" and "09:60" fail. The pattern has no
            ' spaces, so IgnorePatternWhitespace does not change what it matches.
            Dim Reg As String = "^([0-1][0-9]|[2][0-3]):([0-5][0-9])$"
            Dim RegOpt As System.Text.RegularExpressions.RegexOptions = System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace
            Dim myRegEx As New System.Text.RegularExpressions.Regex(Reg, RegOpt)
            If Not myRegEx.IsMatch(pAccident.TimeOfAccident) Then Throw New Exception("Accident Time must be input as HH:MM in 24 hour clock format.")
        End If

        'Accident Location
        If pAccident.Location = Nothing OrElse pAccident.Location.Trim = "" Then
            Throw New Exception("Accident/Exposure Location is required")
        End If

        'Accident Details
        If pAccident.AccidentDetails = Nothing OrElse pAccident.AccidentDetails.Trim = "" Then
            Throw New Exception("Accident/Exposure Details are required")
        End If

        ' The length is measured on the untrimmed text, so 1000 characters pass and 1001
        ' characters throw.
        If pAccident.AccidentDetails.Length > 1000 Then
            Throw New Exception("Accident/Exposure Details Too Long. Please limit to 1000 characters")
        End If

        'Total Accident Location + Town
        If pAccident.NearestTown Is Nothing Then
            Throw New Exception("Accident/Exposure Nearest Town is required")
        End If

        ' Location and town are later joined with a comma, so a trimmed total of 99 gives at most
        ' 100 characters sent. For example, 60 + 39 is allowed (100 with the comma), while 60 + 40
        ' throws.
        If pAccident.Location.Trim.Length + pAccident.NearestTown.Trim.Length > 99 Then
            Throw New Exception("Accident Details and Town are Too Long. Please limit to 100 characters")
        End If

        'Police Details
        If pPoliceDetails.WhoCalledPolice <> Nothing AndAlso pPoliceDetails.WhoCalledPolice.Trim <> "" Then
            If pPoliceDetails.PoliceStationID = Nothing OrElse pPoliceDetails.PoliceStationID.Trim = "" Then
                Throw New Exception("Police Station and Officer Details are required")
            End If

            If pPoliceDetails.PoliceRefNo = Nothing OrElse pPoliceDetails.PoliceRefNo.Trim = "" Then
                Throw New Exception("Police Reference Details are required")
            End If

            ' The 20-character limit is checked on the untrimmed reference, so padding spaces
            ' count.
            If pPoliceDetails.PoliceRefNo.Length > 20 Then
                Throw New Exception("Police Reference Number too Long. Please shorten to 20 characters")
            End If

            If pPoliceDetails.AttendingOfficerName = Nothing OrElse pPoliceDetails.AttendingOfficerName.Trim = "" Then
                Throw New Exception("Police Reporting Officer Name Details are required")
            End If
        End If

        'Bus/Coach
        If pAccident.InvolvedBus Then
            If pCaseBus.VehicleDesc = Nothing OrElse pCaseBus.VehicleDesc.Trim = "" Then
                Throw New Exception("Bus/Coach Description Required if Accident involved Bus/Coach")
            End If

            If pCaseBus.EvidenceAvailable <> "Y"c AndAlso pCaseBus.EvidenceAvailable <> "N"c Then
                Throw New Exception("""Is evidence of travel available?"" is required ")
            End If

            ' When no travel evidence is available, a non-blank reason is required. This
            ' guarantees that the Comments value sent later for 'N' has text.
            If pCaseBus.EvidenceAvailable = "N"c And (pCaseBus.EvidenceWhyNot = Nothing OrElse pCaseBus.EvidenceWhyNot.Trim = "") Then
                Throw New Exception("Reason why no travel evidence of travel is required")
            End If
        End If

        'Accident Reported Date and who to
        If pAccident.AccidentReported <> Nothing AndAlso pAccident.AccidentReported = "Y"c Then
            If String.IsNullOrEmpty(pAccident.ReportedDateAndWhom) Then
                Throw New Exception("Details of when the accident was reported and to whom required")
            End If
        End If


        'Claimant Type
        Dim iClaimantType As Integer = 0
        If pCase.CaseSubType = "A" Then
            ' Matching is exact and case-sensitive. Any status not listed, including spelling
            ' variants, falls to 6, which means "Other".
            Select Case pCase.ClientStatus
                Case "Driver"
                    iClaimantType = 0

                Case "Vehicle Owner but Not Driving"
                    iClaimantType = 1

                Case "Passenger (or on vehicle owned by someone else)"
                    iClaimantType = 2

                Case "Pedestrian"
                    iClaimantType = 3

                Case "Cyclist"
                    iClaimantType = 4

                Case "Motrocyclist"
                    iClaimantType = 5

                Case Else
                    iClaimantType = 6
            End Select

            ' Enum.Parse with a numeric string yields the enum member with that underlying value,
            ' so the zero-based index is shifted by one. For example, "Pedestrian" gives 3, then
            ' 4, and an unlisted status gives 6, then 7.
            Dim iCTIndex As Integer = iClaimantType + 1
            pCtInputAccidentDetails.ClaimantType = CType([Enum].Parse(GetType(SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails.ClaimantTypeEnum), iCTIndex.ToString), SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails.ClaimantTypeEnum)
            ' OtherType is filled only for the fallback type, with the fixed text "Other" rather
            ' than the actual status.
            If iClaimantType = 6 Then pCtInputAccidentDetails.OtherType = "Other"

            If pCase.CaseSubType = "A" Then
                ' The occupant count comes from the client's vehicle record.
                pCtInputAccidentDetails.OccupantsNumber = pCVehicle.NoOfOccupants

                ' Exempt statuses with no seatbelt answer reach the Case Else branch here and are
                ' sent as value 3.
                Select Case pAccident.SeatBeltsWorn
                    Case "Y"c
                        pCtInputAccidentDetails.Seatbelt = CType(2, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails.SeatbeltEnum) 'Seatbelt - Yes
                    Case "N"c
                        pCtInputAccidentDetails.Seatbelt = CType(1, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails.SeatbeltEnum) 'Seatbelt - No
                    Case Else
                        pCtInputAccidentDetails.Seatbelt = CType(3, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails.SeatbeltEnum) 'Seatbelt - Unknown
                End Select

                'Driver is Defendant
                If iClaimantType = 2 Then
                    ' The driver is treated as the defendant when no separate driver is recorded
                    ' or the driver ID equals the defendant's. This is the exact inverse of the
                    ' condition that later sends separate driver details.
                    If pDVehicle.DriverID = Nothing Or pDVehicle.DriverID = pDefendant.ID Then
                        pCtInputAccidentDetails.DriverIsDefendant = True
                    Else
                        pCtInputAccidentDetails.DriverIsDefendant = False
                    End If
                End If
            End If
        End If

        If pCase.CaseSubType <> "DB" Then
            pCtInputAccidentDetails.AccidentDate = pCase.Incident

            ' Time validated by the regex above is converted with the same byte-array-and-UTF-8
            ' step used for every free-text field in this method.
            pCtInputAccidentDetails.AccidentTime = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.TimeOfAccident))
        Else
            pCtInputAccidentDetails.AccidentDate = Nothing
            pCtInputAccidentDetails.AccidentTime = Nothing
        End If

        ' The location and town are trimmed and joined with a comma, which is why the length check
        ' above adds both lengths against 99.
        pCtInputAccidentDetails.AccidentLocation = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.Location.Trim & "," & pAccident.NearestTown.Trim))

        pCtInputAccidentDetails.AccidentDescription = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.AccidentDetails))

        If pCase.CaseSubType = "A" Then
            ' With no police caller, PoliceReported is set to 1 and police details are cleared.
            ' Otherwise it is 2, and station details are looked up further down.
            If pPoliceDetails.WhoCalledPolice = Nothing OrElse pPoliceDetails.WhoCalledPolice.Trim = "" Then
                pCtInputAccidentDetails.PoliceReported = CType(1, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails.PoliceReportedEnum)
                pCtInputAccidentDetails.PoliceDetails = Nothing
            Else
                pCtInputAccidentDetails.PoliceReported = CType(2, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetails.PoliceReportedEnum)
            End If

            ' For a passenger claim, separate driver, owner, vehicle and insurance data are sent
            ' only when the defendant vehicle's driver or keeper is someone other than the
            ' defendant.
            If iClaimantType = 2 Then
                Dim bDefVehicle As Boolean = False
                Dim pPerson As New SOLMELIN.BasicPersonDetails

                If Not (pDVehicle.DriverID = Nothing OrElse pDVehicle.DriverID = pDefendant.ID) Then
                    bDefVehicle = True
                    ' The driver's name and address are read from the database through
                    ' cManagerSettings.gConn using the stored driver ID. A blank surname stops the
                    ' build.
                    pPerson = SOLMELIN.Utilities.GetPersonDetails(cManagerSettings.gConn, pDVehicle.DriverID)

                    If pPerson.Surname = Nothing OrElse pPerson.Surname.Trim = "" Then
                        Throw New Exception("Defendant's Vehicle Driver Surname is required")
                    Else
                        pCtInputAccidentDetails.Driver = New SOLMELIN.ClaimsPortal.Model.CtInputDriverPersonalDetails((SetAddress("Defendant's Vehicle Driver", Nothing, pPerson.HouseID, pPerson.Street1, pPerson.Street2, pPerson.District, pPerson.Town, pPerson.County, pPerson.Country, pPerson.Postcode, pAPIType)), pPerson.Forename, pPerson.MiddleName, pPerson.Surname)
                    End If
                    pPerson = Nothing
                End If


                ' The registered keeper gets the same treatment as the driver, and either person
                ' alone is enough to mark the defendant vehicle as needed.
                If Not (pDVehicle.RegKeeperID = Nothing OrElse pDVehicle.RegKeeperID = pDefendant.ID) Then
                    bDefVehicle = True
                    pPerson = SOLMELIN.Utilities.GetPersonDetails(cManagerSettings.gConn, pDVehicle.RegKeeperID)

                    If pPerson.Surname = Nothing OrElse pPerson.Surname.Trim = "" Then
                        Throw New Exception("Defendant's Vehicle Owner Surname is required")
                    Else
                        pCtInputAccidentDetails.Owner = New SOLMELIN.ClaimsPortal.Model.CtInputVehicleOwnerPersonalDetails((SetAddress("Defendant's Vehicle Owner", Nothing, pPerson.HouseID, pPerson.Street1, pPerson.Street2, pPerson.District, pPerson.Town, pPerson.County, pPerson.Country, pPerson.Postcode, pAPIType)), pPerson.Forename, pPerson.MiddleName, pPerson.Surname)
                    End If
                    pPerson = Nothing
                End If

                ' The vehicle and insurer are attached only if at least one separate driver or
                ' keeper was found. For example, a passenger hit by a defendant driving their own
                ' car sends neither.
                If bDefVehicle Then
                    pCtInputAccidentDetails.Vehicle = SetClientVehicle("Defendant Vehicle", pDVehicle.EngineSize, pDVehicle.Make, pDVehicle.Registration, pDVehicle.Colour, pDVehicle.Model)
                    pCtInputAccidentDetails.InsuranceCompanyInformation = SetInsuranceCompanyDetails("Defendant Insurance", pDefInsurance.InsuranceCompanyID, pDefInsurance.PolicyNumber, pAPIType)
                End If
            End If

            ' Each weather flag mirrors its accident field one-to-one. The Other flag is derived
            ' from whether its free text is non-blank, and that text is sent as OtherDetails.
            If pAccident.Weather_Rain Then
                pCtWeatherConditions.Rain = True
            Else
                pCtWeatherConditions.Rain = False
            End If

            If pAccident.Weather_Snow Then
                pCtWeatherConditions.Snow = True
            Else
                pCtWeatherConditions.Snow = False
            End If

            If pAccident.Weather_Sun Then
                pCtWeatherConditions.Sun = True
            Else
                pCtWeatherConditions.Sun = False
            End If

            If pAccident.Weather_Other = Nothing OrElse pAccident.Weather_Other.Trim = "" Then
                pCtWeatherConditions.Other = False
            Else
                pCtWeatherConditions.Other = True
                pCtWeatherConditions.OtherDetails = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.Weather_Other))
            End If

            If pAccident.Weather_Ice Then
                pCtWeatherConditions.Ice = True
            Else
                pCtWeatherConditions.Ice = False
            End If

            If pAccident.Weather_Fog Then
                pCtWeatherConditions.Fog = True
            Else
                pCtWeatherConditions.Fog = False
            End If

            ' The road condition flags follow the same pattern as the weather flags, including a
            ' text-driven Other flag.
            If pAccident.Road_Dry Then
                pCtRoadConditions.Dry = True
            Else
                pCtRoadConditions.Dry = False
            End If

            If pAccident.Road_Wet Then
                pCtRoadConditions.Wet = True
            Else
                pCtRoadConditions.Wet = False
            End If

            If pAccident.Road_Snow Then
                pCtRoadConditions.Snow = True
            Else
                pCtRoadConditions.Snow = False
            End If

            If pAccident.Road_Ice Then
                pCtRoadConditions.Ice = True
            Else
                pCtRoadConditions.Ice = False
            End If

            If pAccident.Road_Mud Then
                pCtRoadConditions.Mud = True
            Else
                pCtRoadConditions.Mud = False
            End If

            If pAccident.Road_Oil Then
                pCtRoadConditions.Oil = True
            Else
                pCtRoadConditions.Oil = False
            End If

            If pAccident.Road_Other = Nothing OrElse pAccident.Road_Other.Trim = "" Then
                pCtRoadConditions.Other = False
            Else
                pCtRoadConditions.Other = True
                pCtRoadConditions.OtherDetails = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.Road_Other))
            End If

            ' The accident circumstance flags are copied one-to-one into the portal's field names,
            ' and Other again depends on non-blank text.
            If pAccident.Circumstance_SideRoad Then
                pCtAccidentCircumstances.VhclHitSideRoad = True
            Else
                pCtAccidentCircumstances.VhclHitSideRoad = False
            End If

            If pAccident.Circumstance_Rear Then
                pCtAccidentCircumstances.VhclHitInRear = True
            Else
                pCtAccidentCircumstances.VhclHitInRear = False
            End If

            If pAccident.Circumstance_Parked Then
                pCtAccidentCircumstances.VhclHitWhilstParked = True
            Else
                pCtAccidentCircumstances.VhclHitWhilstParked = False
            End If

            If pAccident.Circumstance_CarPark Then
                pCtAccidentCircumstances.AccidCarPark = True
            Else
                pCtAccidentCircumstances.AccidCarPark = False
            End If

            If pAccident.Circumstance_Roundabout Then
                pCtAccidentCircumstances.AccidRoundabout = True
            Else
                pCtAccidentCircumstances.AccidRoundabout = False
            End If

            If pAccident.Circumstance_ChangingLanes Then
                pCtAccidentCircumstances.AccidChangingLanes = True
            Else
                pCtAccidentCircumstances.AccidChangingLanes = False
            End If

            If pAccident.Circumstance_Concertina Then
                pCtAccidentCircumstances.ConcertinaCollision = True
            Else
                pCtAccidentCircumstances.ConcertinaCollision = False
            End If

            If pAccident.Circumstance_Other = Nothing OrElse pAccident.Circumstance_Other.Trim = "" Then
                pCtAccidentCircumstances.Other = False
            Else
                pCtAccidentCircumstances.Other = True
                pCtAccidentCircumstances.OtherDetails = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAccident.Circumstance_Other))
            End If

            If pPoliceDetails.WhoCalledPolice <> Nothing AndAlso pPoliceDetails.WhoCalledPolice.Trim <> "" Then
                Dim pOrgDetails As New SOLMELIN.BasicOrgDetails

                ' The police station is loaded as an organisation record by its ID. Its name must
                ' be non-blank, which the earlier validation of the station ID alone does not
                ' ensure.
                pOrgDetails = (New SOLMELIN.Org With {.ID = pPoliceDetails.PoliceStationID}).GetOrgDetails(cManagerSettings.gConn, False)

                If pOrgDetails.Name = Nothing OrElse pOrgDetails.Name.Trim = "" Then
                    Throw New Exception("Police Station Name is required")
                Else
                    pCtPoliceDetails.StationName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pOrgDetails.Name))
                    pCtPoliceDetails.ReferenceNumber = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pPoliceDetails.PoliceRefNo))
                    pCtPoliceDetails.ReportingOfficerName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pPoliceDetails.AttendingOfficerNumber & pPoliceDetails.AttendingOfficerName))
                    ' The address is built as house ID, a space, then street lines, district, town
                    ' and county separated by commas. Blank parts still leave their commas in
                    ' place.
                    pCtPoliceDetails.StationAddress = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pOrgDetails.HouseID & " " & pOrgDetails.Street1 & "," & pOrgDetails.Street2 & "," & pOrgDetails.District & "," & pOrgDetails.Town & "," & pOrgDetails.County))
                End If
                pOrgDetails = Nothing
            Else
                ' This clears only the local variable, after the condition object has already been
                ' passed to the "rta" constructor.
                pCtPoliceDetails = Nothing
            End If

        ElseIf pCase.CaseSubType = "DA" Or pCase.CaseSubType = "DB" Or pCase.CaseSubType = "C" Then
            ' AccidentReported 'Y' maps to 2, 'N' maps to 1, and any other value, including unset,
            ' maps to 3.
            If pAccident.AccidentReported = "Y"c Then
                pCtInputAccidentDetails.IncidentReported = CType(2, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetailsElpl.IncidentReportedEnum)
            ElseIf pAccident.AccidentReported = "N"c Then
                pCtInputAccidentDetails.IncidentReported = CType(1, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetailsElpl.IncidentReportedEnum)
            Else
                pCtInputAccidentDetails.IncidentReported = CType(3, SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetailsElpl.IncidentReportedEnum)
            End If

            ' This value is copied as-is, without the byte-array conversion applied to the other
            ' text fields.
            pCtInputAccidentDetails.ReportedDateAndToWhom = pAccident.ReportedDateAndWhom

            If pCase.CaseSubType = "DA" Then
                ' The working location goes through its string form to an Integer and is shifted
                ' by one before enum parsing. For example, 0 becomes value 1, and a non-numeric
                ' string throws InvalidCastException.
                Dim iCLo As Integer = CType(pAccident.WorkingLocation.ToString, Integer)
                iCLo += 1
                pCtInputAccidentDetails.ClaimantLocation = CType(System.Enum.Parse(GetType(SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetailsElpl.ClaimantLocationEnum), iCLo.ToString), SOLMELIN.ClaimsPortal.Model.CtInputAccidentDetailsElpl.ClaimantLocationEnum)
                pCtInputAccidentDetails.ClaimantLocationOther = pAccident.WorkingLocationOtherDetails

            End If
        End If

        'Bus - Coach 
        If pCase.CaseSubType = "A" Then
            If pAccident.InvolvedBus = False Then
                pCtInputBusCoach.BussOrCoach = False
                pCtInputBusCoach.Evidence = False
            Else
                pCtInputBusCoach.BussOrCoach = True
                ' Optional driver name, ID and description are set only when they are non-blank,
                ' so blank values leave those fields untouched.
                If Not (pCaseBus.DriverName = Nothing OrElse pCaseBus.DriverName.Trim = "") Then
                    pCtInputBusCoach.DriverName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.DriverName))
                End If

                If Not (pCaseBus.DriverID = Nothing OrElse pCaseBus.DriverID.Trim = "") Then
                    pCtInputBusCoach.DriverId = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.DriverID))
                End If

                If Not (pCaseBus.DriverDesc = Nothing OrElse pCaseBus.DriverDesc.Trim = "") Then
                    pCtInputBusCoach.DriverDescription = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.DriverDesc))
                End If

                ' No blank check is needed here because validation already required a non-blank
                ' vehicle description whenever a bus was involved.
                pCtInputBusCoach.VehicleDescription = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.VehicleDesc))

                ' Zero or negative passenger counts are left unset rather than sent.
                If pCaseBus.NumPassengers > 0 Then
                    pCtInputBusCoach.NumberOfPassengers = pCaseBus.NumPassengers
                End If

                ' Any value other than 'Y' reaches the Else branch, and validation guarantees that
                ' value is 'N' with a non-blank reason.
                If pCaseBus.EvidenceAvailable = "Y"c Then
                    pCtInputBusCoach.Evidence = True
                Else
                    pCtInputBusCoach.Evidence = False
                    pCtInputBusCoach.Comments = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCaseBus.EvidenceWhyNot))
                End If
            End If
        End If

        pDocumentInputAccidentData = New Object
        ' The same "rta" test used at the start decides the wrapper type, so the details type and
        ' the wrapper type always match. Only the "rta" wrapper includes the bus/coach block.
        If pAPIType = "rta" Then
            pDocumentInputAccidentData = New SOLMELIN.ClaimsPortal.Model.DocumentInputAccidentData(pCtInputAccidentDetails, pCtInputBusCoach)
        Else
            pDocumentInputAccidentData = New SOLMELIN.ClaimsPortal.Model.DocumentInputAccidentDataElpl(pCtInputAccidentDetails)
        End If
        Return pDocumentInputAccidentData
    End Function

#End Region

End Class
