' Builds the Claims Portal request document for repairs and alternative vehicle provision (P049)
' from the class fields pCVehicle, pCase, pAltVeh and pClientInsurance, which must already be
' populated before the function is called. It first runs a chain of conditional validations, each
' throwing a System.Exception naming the missing answer, and only then fills a CtInputRepairs and
' a CtInputAlternativeVehicleProvision object. Validation and most population happen only when the
' client is claiming damage to their own vehicle. Organisation details for the alternative company
' and the hire provider are looked up through SOLMELIN.Org over cManagerSettings.gConn while the
' payload is assembled. The two parts are returned together in a single
' DocumentInputRepairsAndAlternativeVehicleProvision.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Web


Partial Public Class ClaimsPortalJSON
    'API document level data


    'NOTE - these are the methods of the ClaimsPortalJSON class handling each document ID for sending data to the API
    'the first four must always start with "SetDocument" and must be private functions of the class, returning the relevant "SOLMELIN.ClaimsPortal.Model" type
    'these must always be mapped at the base methods for sending and retrieving the documents

    'P049
    Private Function SetDocumentInputRepairsAndAlternativeVehicleProvision() As SOLMELIN.ClaimsPortal.Model.DocumentInputRepairsAndAlternativeVehicleProvision

        ' Starts from default values; any property not assigned later keeps these. For example,
        ' when ClientClaimingDamage is not "Y" only ClaimingDamageOwnVehicle is changed, and both
        ' halves of the document are sent with their defaults.
        Dim OutputInputRepairs As New SOLMELIN.ClaimsPortal.Model.CtInputRepairs(Nothing,
                                                                                      False,
                                                                                      Nothing,
                                                                                           Nothing,
                                                                                           False,
                                                                                           False,
                                                                                           Nothing,
                                                                                           False,
                                                                                           Nothing,
                                                                                           Nothing,
                                                                                           Nothing)
        ' AlternativeCompany is created up front so its properties can be set directly later
        ' without a null check; it stays with all four values Nothing unless the claim goes
        ' through an alternative company.
        OutputInputRepairs.AlternativeCompany = New SOLMELIN.ClaimsPortal.Model.CtInputAlternativeCompany(Nothing, Nothing, Nothing, Nothing)

        ' Second half of the returned document, also left at these defaults unless the client's
        ' own insurer answer is "N".
        Dim OutputInputAlternativeVehicleProvision As New SOLMELIN.ClaimsPortal.Model.CtInputAlternativeVehicleProvision(Nothing,
                                                                                                                          False,
                                                                                                                          False,
                                                                                                                          False,
                                                                                                                          False,
                                                                                                                          False,
                                                                                                                          Nothing,
                                                                                                                          Nothing,
                                                                                                                          Nothing)


        ' Every validation below is skipped when the client is not claiming damage, because the
        ' payload then carries only ClaimingDamageOwnVehicle = False.
        If pCVehicle.ClientClaimingDamage = "Y"c Then
            ' The Y/N flags are Chars, so anything other than "Y" or "N" (including an unset Char)
            ' counts as unanswered.
            If pCVehicle.ClaimThruClientInsurer <> "Y"c And pCVehicle.ClaimThruClientInsurer <> "N"c Then
                Throw New System.Exception("If client Is claiming damage To their vehicle Then ""Is the claim For vehicle damage proceeding through the client's insurer?"" is required")
            End If

            ' The alternative-company question is required only once the insurer route has been
            ' answered "N".
            If pCVehicle.ClaimThruClientInsurer = "N"c And (pCVehicle.ClaimThruClientAltCompany <> "Y"c AndAlso pCVehicle.ClaimThruClientAltCompany <> "N"c) Then
                Throw New System.Exception("If the claim for vehicle damage IS NOT proceeding through the client's insurer then ""If No, is the claim proceeding through an alternative company?"" is required")
            End If

            ' In VB, comparing a String to Nothing is true for both null and "", so the Trim check
            ' adds whitespace-only values to the rejected cases; the same pattern is used for
            ' every text check below.
            If pCVehicle.ClaimThruClientAltCompany = "Y"c And (pCase.AltCompanyID = Nothing OrElse pCase.AltCompanyID.Trim() = "") Then
                Throw New System.Exception("If the claim for vehicle damage proceeding through an alternative company, then the Alternative Company Details are required")
            End If

            ' Repair status and the defendant-insurer inspection details are demanded only when
            ' TotalLoss is exactly "N"; "Y" or any other value skips this block.
            If pCVehicle.TotalLoss = "N"c Then

                If pCVehicle.RepairStatus = Nothing OrElse pCVehicle.RepairStatus.Trim() = "" Then
                    Throw New System.Exception("If the vehicle is not a Total Loss, then the Repair Status is required")
                End If

                If pCVehicle.DefInsurerInspectRepair <> "Y"c AndAlso pCVehicle.DefInsurerInspectRepair <> "N"c Then
                    Throw New System.Exception("If the vehicle is not a Total Loss, then ""Is the defendant's insurer organising the repairs and/or inspection?"" is required")
                End If

                ' Vehicle location and its contact details are needed only when the defendant's
                ' insurer is organising repairs or inspection, since they are sent only in that
                ' case.
                If pCVehicle.DefInsurerInspectRepair = "Y"c Then
                    If pCVehicle.VehicleLocation = Nothing OrElse pCVehicle.VehicleLocation.Trim() = "" Then
                        Throw New System.Exception("If the defendant's insurer organising the repairs and/or inspection, then the Vehicle Location is required")
                    End If
                    If pCVehicle.VehicleLocationContactDetails = Nothing OrElse pCVehicle.VehicleLocationContactDetails.Trim() = "" Then
                        Throw New System.Exception("If the defendant's insurer organising the repairs and/or inspection, then the Vehicle Location Contact details are required")
                    End If
                End If
            End If

            ' Unlike the total-loss checks, this question is required whenever damage is claimed.
            If pCVehicle.OwnInsurerProvidedVehicle <> "Y"c And pCVehicle.OwnInsurerProvidedVehicle <> "N"c Then
                Throw New System.Exception("If client is claiming damage to their vehicle then ""Has the client been provided a vehicle by their insurer"" is required")
            End If

            ' The replacement-vehicle questions form a chain: required is asked when the own
            ' insurer gave no vehicle, provided is asked when required is "Y", and ongoing hire is
            ' asked when provided is "Y".
            If pCVehicle.OwnInsurerProvidedVehicle = "N"c And Not (pAltVeh.AltVehRequired = "Y"c Or pAltVeh.AltVehRequired = "N"c) Then
                Throw New System.Exception("If client has not been provided a vehicle, ""Does the claimant require the use of an replacement vehicle?"" is required")
            End If
            If pAltVeh.AltVehRequired = "Y"c And Not (pAltVeh.AltVehProvided = "Y"c Or pAltVeh.AltVehProvided = "N"c) Then
                Throw New System.Exception("If client requires the use of an replacement vehicle then ""Has the claimant been provided with the use of an replacement vehicle?"" is required")
            End If
            If pAltVeh.AltVehProvided = "Y"c And Not (pAltVeh.HireOngoing = "Y"c Or pAltVeh.HireOngoing = "N"c) Then
                Throw New System.Exception("If client has been provided with the use of an replacement vehicle, then ""Is the hire still on going?"" is required")
            End If
            ' Provider ID and reference are required together only when a vehicle was both
            ' required and provided; these feed the provider lookup and CtInputProvider below.
            If pAltVeh.AltVehRequired = "Y"c And pAltVeh.AltVehProvided = "Y"c And (pAltVeh.ProviderID = Nothing OrElse pAltVeh.ProviderID.Trim() = "") Then
                Throw New System.Exception("If a replacement vehicle has been provdied, the Provider Details are required")
            End If
            If pAltVeh.AltVehRequired = "Y"c And pAltVeh.AltVehProvided = "Y"c And (pAltVeh.ProviderRef = Nothing OrElse pAltVeh.ProviderRef.Trim() = "") Then
                Throw New System.Exception("Alternative Vehicle Provider Reference is required")
            End If
            ' When a vehicle was required but not provided, the user must say whether the
            ' defendant's insurer should supply one.
            If pAltVeh.AltVehRequired = "Y"c And pAltVeh.AltVehProvided = "N"c And Not (pAltVeh.DefInsProvideAltVeh = "Y"c Or pAltVeh.DefInsProvideAltVeh = "N"c) Then
                Throw New System.Exception("If client has not been provided with the use of an replacement vehicle, then ""Do you require the defendant's insurer to provide your client with an replacement vehicle?"" is required")
            End If
            ' Vehicle type and contact name and phone are the fields sent to the defendant's
            ' insurer in the "provide a vehicle" branch further down.
            If pAltVeh.AltVehProvided = "N"c And pAltVeh.DefInsProvideAltVeh = "Y"c Then
                If pAltVeh.VehicleType = Nothing OrElse pAltVeh.VehicleType.Trim() = "" Then
                    Throw New System.Exception("If the defendant's insurer is to provide your client with a replacement vehicle, then the Vehicle Type is required")
                End If
                If pAltVeh.ContactName = Nothing OrElse pAltVeh.ContactName.Trim() = "" Then
                    Throw New System.Exception("If the defendant's insurer is to provide your client with a replacement vehicle, then the contact name is required")
                End If
                If pAltVeh.ContactPhone = Nothing OrElse pAltVeh.ContactPhone.Trim() = "" Then
                    Throw New System.Exception("If the defendant's insurer is to provide your client with a replacement vehicle, then the contact phone is required")
                End If
            End If
        End If

        'START PUTTING PAYLOAD TOGETHER

        If pCVehicle.ClientClaimingDamage <> "Y"c Then
            ' Nothing else is set in this branch, so the returned document holds the constructor
            ' defaults apart from this flag.
            OutputInputRepairs.ClaimingDamageOwnVehicle = False
        Else

            OutputInputRepairs.ClaimingDamageOwnVehicle = True

            ' Maps the client's cover code: "C" gives NUMBER_0, "F" NUMBER_1 and "T" NUMBER_2. For
            ' example Cover "F" sends NUMBER_1 with OtherDetails left unset.
            Select Case pClientInsurance.Cover
                Case "C"c
                    OutputInputRepairs.DetailsOfTheInsurance = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.DetailsOfTheInsuranceEnum.NUMBER_0
                Case "T"c
                    OutputInputRepairs.DetailsOfTheInsurance = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.DetailsOfTheInsuranceEnum.NUMBER_2
                Case "F"c
                    OutputInputRepairs.DetailsOfTheInsurance = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.DetailsOfTheInsuranceEnum.NUMBER_1
                ' Any other cover code, including an unset one, is sent as NUMBER_3, and
                ' OtherDetails is filled from the policy type instead. For example Cover "X" with
                ' PolicyType "H" sends NUMBER_3 and "Household".
                Case Else
                    OutputInputRepairs.DetailsOfTheInsurance = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.DetailsOfTheInsuranceEnum.NUMBER_3
                    Select Case pClientInsurance.PolicyType
                        Case "H"c
                            OutputInputRepairs.OtherDetails = "Household"
                        Case "M"c
                            OutputInputRepairs.OtherDetails = "Motor"
                        Case "T"c
                            OutputInputRepairs.OtherDetails = "Travel"
                        Case Else
                            OutputInputRepairs.OtherDetails = "Other"
                    End Select
            End Select

            ' ThroughAlternativeCompany is set only when the insurer route is not "Y"; otherwise
            ' it keeps its constructor default.
            If pCVehicle.ClaimThruClientInsurer = "Y"c Then
                OutputInputRepairs.ThroughClaimantInsurer = True
            Else
                OutputInputRepairs.ThroughClaimantInsurer = False

                If pCVehicle.ClaimThruClientAltCompany = "Y"c Then
                    OutputInputRepairs.ThroughAlternativeCompany = True
                Else
                    OutputInputRepairs.ThroughAlternativeCompany = False
                End If
            End If

            ' TotalLoss "Y" maps to _0 and "N" to _1, and any other value maps to _2.
            ' RepairsPosition is filled only for "N".
            If pCVehicle.TotalLoss = "Y"c Then
                OutputInputRepairs.TotalLoss = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.TotalLossEnum._0
            ElseIf pCVehicle.TotalLoss = "N"c Then
                OutputInputRepairs.TotalLoss = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.TotalLossEnum._1
                ' Repair status text must match one of these strings exactly; any unmatched value
                ' falls back to NUMBER_3, the same as "Not Known".
                Select Case pCVehicle.RepairStatus
                    Case "Not Known"
                        OutputInputRepairs.RepairsPosition = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.RepairsPositionEnum.NUMBER_3
                    Case "Complete"
                        OutputInputRepairs.RepairsPosition = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.RepairsPositionEnum.NUMBER_0
                    Case "Authorised"
                        OutputInputRepairs.RepairsPosition = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.RepairsPositionEnum.NUMBER_1
                    Case "Not Yet Authorised"
                        OutputInputRepairs.RepairsPosition = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.RepairsPositionEnum.NUMBER_2
                    Case Else
                        OutputInputRepairs.RepairsPosition = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.RepairsPositionEnum.NUMBER_3
                End Select
            Else
                OutputInputRepairs.TotalLoss = SOLMELIN.ClaimsPortal.Model.CtInputRepairs.TotalLossEnum._2
            End If

            ' This runs regardless of TotalLoss, but validation required location and contact
            ' details only when TotalLoss is "N", so for other values they can arrive here empty.
            If pCVehicle.DefInsurerInspectRepair = "Y"c Then
                OutputInputRepairs.DefendantInsInspection = True
                ' Text is passed through thisRMRXMLUtils.StringToByteArray and the bytes are
                ' decoded as UTF-8 before assignment; the same conversion is applied to the other
                ' free-text fields below.
                OutputInputRepairs.Location = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCVehicle.VehicleLocation))
                OutputInputRepairs.ContactDetails = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCVehicle.VehicleLocationContactDetails))
            Else
                OutputInputRepairs.DefendantInsInspection = False

            End If

            ' Keyed on the alternative-company flag alone, so a "Y" left on the record sets these
            ' details even when ThroughClaimantInsurer was "Y" and ThroughAlternativeCompany was
            ' never assigned.
            If pCVehicle.ClaimThruClientAltCompany = "Y"c Then
                Dim lCALT As New SOLMELIN.Org With {.ID = pCase.AltCompanyID}
                ' Loads the alternative company's organisation record by AltCompanyID. Validation
                ' only checked that the ID was present, so the name is checked here after the
                ' lookup.
                Dim lCaseAltComp As SOLMELIN.BasicOrgDetails = lCALT.GetOrgDetails(cManagerSettings.gConn, False)
                If lCaseAltComp.Name = Nothing OrElse lCaseAltComp.Name.Trim() = "" Then
                    Throw New System.Exception("Alternative Insurer Company Name is required")
                End If
                OutputInputRepairs.AlternativeCompany.ReferenceNumber = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.AltCompanyRef))
                OutputInputRepairs.AlternativeCompany.TelephoneNumber = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(lCaseAltComp.Phone))
                OutputInputRepairs.AlternativeCompany.CompanyName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(lCaseAltComp.Name))
                ' Address is one comma-joined string, and empty parts are kept as empty slots. For
                ' example HouseID "A", Street1 "B", Town "T" and other parts empty give "A
                ' B,,,T,".
                OutputInputRepairs.AlternativeCompany.Address = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(lCaseAltComp.HouseID & " " & lCaseAltComp.Street1 & "," & lCaseAltComp.Street2 & "," & lCaseAltComp.District & "," & lCaseAltComp.Town & "," & lCaseAltComp.County))
                lCaseAltComp = Nothing
            End If

            ' An unset Char compares equal to Nothing, so an unset answer is treated like "Y". In
            ' both cases only ClaimantEntitled is sent and the rest of the provision block keeps
            ' its defaults.
            If pCVehicle.OwnInsurerProvidedVehicle = Nothing OrElse pCVehicle.OwnInsurerProvidedVehicle = "Y"c Then
                OutputInputAlternativeVehicleProvision.ClaimantEntitled = True
            Else
                OutputInputAlternativeVehicleProvision.ClaimantEntitled = False
                ' When no replacement vehicle is needed, all three request/provision flags are
                ' sent as False.
                If pAltVeh.AltVehRequired = "N"c Then
                    OutputInputAlternativeVehicleProvision.AvRequiredByCl = False
                    OutputInputAlternativeVehicleProvision.AvProvided = False
                    OutputInputAlternativeVehicleProvision.AvRequiredByCr = False
                Else
                    OutputInputAlternativeVehicleProvision.AvRequiredByCl = True
                    ' Any value other than "Y", such as "N", goes to the not-provided branch
                    ' below.
                    If pAltVeh.AltVehProvided = "Y"c Then
                        OutputInputAlternativeVehicleProvision.AvProvided = True
                        OutputInputAlternativeVehicleProvision.AvRequiredByCr = False
                        ' Only "Y" sets HireNeed; "N" or any other value sends False.
                        If pAltVeh.HireOngoing = "Y" Then
                            OutputInputAlternativeVehicleProvision.HireNeed = True
                        Else
                            OutputInputAlternativeVehicleProvision.HireNeed = False
                        End If

                        Dim lProviderOrg As New SOLMELIN.BasicOrgDetails()
                        ' Looks up the hire provider by ProviderID; its name and address are
                        ' checked below because validation only checked that the ID was present.
                        lProviderOrg = (New SOLMELIN.Org With {.ID = pAltVeh.ProviderID}).GetOrgDetails(cManagerSettings.gConn, False)
                        If lProviderOrg.Name = Nothing OrElse lProviderOrg.Name.Trim() = "" Then
                            Throw New System.Exception("Replacement Vehicle Provider Company Name Is required")
                        End If

                        ' The provider address needs at least a house identifier and a town; other
                        ' address parts may be empty.
                        If lProviderOrg.HouseID = Nothing OrElse lProviderOrg.HouseID.Trim() = "" Or lProviderOrg.Town = Nothing OrElse lProviderOrg.Town.Trim() = "" Then
                            Throw New System.Exception("Replacement Vehicle Provider Address Is required")
                        End If

                        ' Dates are checked only here, inside the provided-vehicle branch, so they
                        ' are not required on any other path.
                        If pAltVeh.StartDate = Nothing Then
                            Throw New System.Exception("Replacement Vehicle Start Date Is Required")
                        End If

                        ' An end date is needed only when hire is not ongoing; ongoing hire sends
                        ' the literal text "Hire ongoing" instead.
                        If pAltVeh.HireOngoing = "N"c And pAltVeh.EndDate = Nothing Then
                            Throw New System.Exception("Replacement Vehicle End Date Is Required")
                        End If

                        Dim vlEndDate As String = ""
                        If pAltVeh.HireOngoing = "Y"c Then
                            vlEndDate = "Hire ongoing"
                        Else
                            ' The end date is converted to UTC and formatted with the round-trip
                            ' "o" pattern under the invariant culture, giving an ISO 8601 string
                            ' with a trailing Z.
                            vlEndDate = pAltVeh.EndDate.ToLocalTime.ToUniversalTime.ToString("o", System.Globalization.CultureInfo.InvariantCulture)
                        End If

                        ' Provider is built from the alternative vehicle details, the looked-up
                        ' organisation name and comma-joined address, the trimmed reference, the
                        ' start date and the end text prepared above.
                        OutputInputAlternativeVehicleProvision.Provider = New SOLMELIN.ClaimsPortal.Model.CtInputProvider(SetClientVehicle("Alternative Vehicle", pAltVeh.EngineSize, pAltVeh.Make, pAltVeh.VRN, pAltVeh.Colour, pAltVeh.Model),
                                                                                                                        lProviderOrg.Name,
                                                                                                                        pAltVeh.ProviderRef.Trim,
                                                                                                                        lProviderOrg.HouseID & " " & lProviderOrg.Street1 & "," & lProviderOrg.Street2 & "," & lProviderOrg.District & "," & lProviderOrg.Town & "," & lProviderOrg.County,
                                                                                                                        pAltVeh.StartDate, vlEndDate)
                        OutputInputAlternativeVehicleProvision.Provider.Vehicle = SetClientVehicle("Alternative Vehicle", pAltVeh.EngineSize, pAltVeh.Make, pAltVeh.VRN, pAltVeh.Colour, pAltVeh.Model)
                        lProviderOrg = Nothing

                    Else
                        OutputInputAlternativeVehicleProvision.AvProvided = False
                        ' AvRequiredByCr is True only in this branch, which also carries the
                        ' vehicle type and contact details checked during validation.
                        If pAltVeh.DefInsProvideAltVeh = "Y"c Then
                            OutputInputAlternativeVehicleProvision.AvRequiredByCr = True
                            OutputInputAlternativeVehicleProvision.VehicleType = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAltVeh.VehicleType))
                            OutputInputAlternativeVehicleProvision.TelephoneNumber = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAltVeh.ContactPhone))
                            OutputInputAlternativeVehicleProvision.ContactName = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pAltVeh.ContactName))
                        Else
                            OutputInputAlternativeVehicleProvision.AvRequiredByCr = False
                        End If

                    End If

                End If

            End If

        End If

        ' Both parts are returned even when nothing was filled in, so the document always has a
        ' repairs and a provision section.
        Return New SOLMELIN.ClaimsPortal.Model.DocumentInputRepairsAndAlternativeVehicleProvision(OutputInputRepairs, OutputInputAlternativeVehicleProvision)

    End Function


End Class
