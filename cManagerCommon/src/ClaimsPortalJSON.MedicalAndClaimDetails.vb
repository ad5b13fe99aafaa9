' Builds claims-portal request models for medical details and for the claimant representative, in
' either the "rta" shape or the ELPL shape that any other API type value gets. Both functions read
' case and client data from the shared pCase and pClient fields, and load organisation and user
' records through cManagerSettings.gConn. They throw an Exception with a user-facing message as
' soon as a required value is missing or inconsistent, so a caller gets either a finished model or
' an error. Results are returned as Object and filled through late-bound property sets, so a
' misspelt member only fails at run time. Free-text values are passed through
' thisRMRXMLUtils.StringToByteArray and decoded as UTF-8 before assignment.
Partial Public Class ClaimsPortalJSON



    ''' <summary>
    ''' Returns a DocumentInputMedicalDetails for "rta" or a DocumentInputMedicalDetailsElpl for any
    ''' other pAPIType. It assembles the result from an injury object, a hospital list and a
    ''' rehabilitation object built below. Injury and rehabilitation answers are validated before
    ''' any mapping, and hospital records are checked as each one is loaded.
    ''' </summary>
    Private Function SetDocumentInputMedicalDetails(pAPIType As String)

        ' Typed as Object so one variable can hold either the rta or the ELPL model; the property
        ' sets below are resolved at run time.
        Dim vTmpInjury As Object = New Object
        Dim vTmpHospitals As Object = New Object
        Dim vTmpRehab As Object = New Object

        ' Any pAPIType other than "rta" takes the ELPL models, including unexpected values.
        ' Properties not assigned later keep these constructor arguments.
        If pAPIType = "rta" Then
            vTmpInjury = New SOLMELIN.ClaimsPortal.Model.CtInputInjury(False, False, False, False, Nothing, False, 0, False, False, Nothing, False, False, Nothing)
            vTmpHospitals = New List(Of SOLMELIN.ClaimsPortal.Model.CtInputHospitalR3)()
            vTmpRehab = New SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation(Nothing, Nothing, False, Nothing)
        Else
            vTmpInjury = New SOLMELIN.ClaimsPortal.Model.CtInputInjuryElpl(False, False, False, False, False, " ", False, 0, False, False, Date.MinValue, False, False, 0D)
            vTmpHospitals = New List(Of SOLMELIN.ClaimsPortal.Model.CtInputHospitalR3)()
            vTmpRehab = New SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation(Nothing, Nothing, False, Nothing)
        End If

        ' vTimeOffPeriod stays 0 unless time off was taken and the client has returned to work.
        Dim vTimeOffPeriod As Integer
        Dim vTotalDaysDetained As Integer

        If pCase.TimeOffWork Then
            If pClient.StillOffWork Then
                vTimeOffPeriod = 0
            Else

                ' Counts whole days between the absence dates through TimeSpan.Days, which
                ' truncates. AbsentTo ten days after AbsentFrom gives 10, while the same day gives
                ' 0, which the returned-to-work check further down rejects.
                Dim thisTs As TimeSpan = pClient.AbsentTo.Subtract(pClient.AbsentFrom)
                vTimeOffPeriod = thisTs.Days
            End If

            ' A negative span means AbsentTo precedes AbsentFrom. This check runs for every client
            ' status, unlike the validation block below.
            If vTimeOffPeriod < 0 Then
                Throw New Exception("""Absent From"" Work Date must before before ""Absent To"" Date")
            End If

        End If

        '   if vehicle owner but not driving, don't try to validate anything
        If Not pCase.ClientStatus = "Vehicle Owner but Not Driving" Then

            ' In VB, comparing a String to Nothing is also true for an empty string, so this
            ' catches both cases, and Trim catches whitespace-only text.
            If pCase.InjuryDetails = Nothing OrElse pCase.InjuryDetails.Trim() = "" Then
                Throw New Exception("Details Of the Injuries Sustained required")
            End If

            ' An unset Date equals Nothing, which is Date.MinValue, so a real date is required
            ' once attention was sought.
            If pCase.MedicalAttentionSought And pCase.MedicalAttentionDate = Nothing Then
                Throw New Exception("Date Medical Attention Sought required")
            End If

            ' Rejects a medical attention date that falls earlier than the incident date.
            If pCase.MedicalAttentionSought And pCase.Incident > pCase.MedicalAttentionDate Then
                Throw New Exception("Accident Date cannot be before Medical Attention Sought Date")
            End If

            ' Together with the negative check above, a client back at work needs at least one
            ' whole day between the absence dates.
            If pCase.TimeOffWork AndAlso Not pClient.StillOffWork And vTimeOffPeriod = 0 Then '   'Time off work required: If no but time off period is  0
                Throw New Exception("If Client required Time Off due To injury And Is Not Still Off Work, the number Of days off work Is required (Date Absent From And To can't be the same")
            End If


            ' RehabRecommended must be one of three answers. The mapping further down relies on
            ' this, so its final Else is reachable only for the vehicle-owner status that skips
            ' this block.
            If Not (pCase.RehabRecommended = "Y"c Or pCase.RehabRecommended = "N"c Or pCase.RehabRecommended = "S"c) Then
                Throw New Exception("""Has a Medical Professional Recommended Rehabilitation Therapy?"" is required")
            End If

            If pCase.RehabRecommended = "Y"c Then

                If pCase.RehabRecommendedDetails = Nothing OrElse pCase.RehabRecommendedDetails.Trim() = "" Then
                    Throw New Exception("Brief details of rehabilitation treatment recommended / provided are required")
                End If

            ElseIf pCase.RehabRecommended = "N"c Or pCase.RehabRecommended = "S"c Then

                ' For "N" and "S" the separate rehab-needs question becomes mandatory, and a "Y"
                ' answer to it needs its details text.
                If Not (pCase.RehabNeeds = "Y"c Or pCase.RehabNeeds = "N"c) Then
                    Throw New Exception("""Are you aware of any rehabiliation needs that the claimant has?"" is required")
                End If

                If pCase.RehabNeeds = "Y"c Then

                    If pCase.RehabNeedsDetails = Nothing OrElse pCase.RehabNeedsDetails.Trim() = "" Then
                        Throw New Exception("Full details of rehabiliation needs are required")
                    End If

                End If

            End If

        End If

        If pCase.MedicalAttentionSought = True Then
            vTmpInjury.MedicalAttentionSeeking = True
        Else
            vTmpInjury.MedicalAttentionSeeking = False
        End If

        ' The date is written as yyyy-MM-dd with the invariant culture so the output does not
        ' depend on the machine's regional settings. It stays Nothing when no attention was sought
        ' or no date is set.
        If pCase.MedicalAttentionSought = True AndAlso pCase.MedicalAttentionDate <> Nothing Then
            vTmpInjury.MedicalAttentionFirstDate = pCase.MedicalAttentionDate.ToString("yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
        Else
            vTmpInjury.MedicalAttentionFirstDate = Nothing
        End If




        ' The four general injury flags are set only for case sub-type "A"; for other sub-types
        ' these properties keep their constructor values.
        If pCase.CaseSubType = "A" Then

            If pCase.Injury_BoneInjury = True Then
                vTmpInjury.BoneInjury = True
            Else
                vTmpInjury.BoneInjury = False
            End If

            If pCase.Injury_Whiplash = True Then
                vTmpInjury.Whiplash = True
            Else
                vTmpInjury.Whiplash = False
            End If

            If pCase.Injury_SoftTissue = True Then
                vTmpInjury.SoftTissue = True
            Else
                vTmpInjury.SoftTissue = False
            End If

            If pCase.Injury_Other = True Then
                vTmpInjury.Other = True
            Else
                vTmpInjury.Other = False
            End If

        End If

        ' Disease-type flags exist only on the ELPL injury model. Sub-type "DB" copies them from
        ' the case, and every other sub-type sets them to Nothing. For "DB", Other is assigned
        ' here as well as in the sub-type "A" block above.
        If pAPIType = "elpl" Then

            If pCase.CaseSubType = "DB" Then

                If pCase.Injury_Respiratory = True Then
                    vTmpInjury.Respiratory = True
                Else
                    vTmpInjury.Respiratory = False
                End If

                If pCase.Injury_Deafness = True Then
                    vTmpInjury.Deafness = True
                Else
                    vTmpInjury.Deafness = False
                End If

                If pCase.Injury_VibrationInjury = True Then
                    vTmpInjury.VibrationInjury = True
                Else
                    vTmpInjury.VibrationInjury = False
                End If

                If pCase.Injury_Dermatitis = True Then
                    vTmpInjury.Dermatitis = True
                Else
                    vTmpInjury.Dermatitis = False
                End If

                If pCase.Injury_Other = True Then
                    vTmpInjury.Other = True
                Else
                    vTmpInjury.Other = False
                End If

            Else

                vTmpInjury.Respiratory = Nothing
                vTmpInjury.Deafness = Nothing
                vTmpInjury.VibrationInjury = Nothing
                vTmpInjury.Dermatitis = Nothing
                vTmpInjury.Other = Nothing


            End If

        End If

        ' TimeOffPeriod is sent only for a client back at work; for a client still off work it
        ' keeps its constructor value.
        If pCase.TimeOffWork = True Then
            vTmpInjury.TimeOffRequired = True

            If pClient.StillOffWork = True Then
                vTmpInjury.StillOffWork = True
            Else
                vTmpInjury.StillOffWork = False
                vTmpInjury.TimeOffPeriod = vTimeOffPeriod
            End If
        Else
            vTmpInjury.TimeOffRequired = False
        End If


        ''''''''''''''''''''''''''''''''''''''''
        '   handle HOSPITALS

        vTotalDaysDetained = 0
        ' Days detained are summed over every case hospital entry, including entries without a
        ' HospitalID, while DoesHaveHospital records whether at least one entry names a hospital.
        ' For example, entries of 2 and 3 days give DaysNumber "5" and OvernightDetention True.
        Dim DoesHaveHospital As Boolean = False
        If pCase.CaseHospitals IsNot Nothing Then
            For Each vTmpCaseHospital As SOLMELIN.CaseHospital In pCase.CaseHospitals

                If vTmpCaseHospital.DaysDetained <> 0 Then
                    vTotalDaysDetained = vTotalDaysDetained + vTmpCaseHospital.DaysDetained
                End If

                If vTmpCaseHospital.HospitalID <> Nothing Then
                    DoesHaveHospital = True
                End If

            Next
        End If

        ' A total of zero leaves DaysNumber at its constructor value and reports no overnight
        ' detention.
        If vTotalDaysDetained > 0 Then
            vTmpInjury.OvernightDetention = True
            vTmpInjury.DaysNumber = vTotalDaysDetained.ToString
        Else
            vTmpInjury.OvernightDetention = False
        End If

        ' The vehicle-owner status skipped the injury-details check, so a fixed "N/A" is sent in
        ' place of text that may be empty.
        If pCase.ClientStatus = "Vehicle Owner but Not Driving" Then
            vTmpInjury.InjurySustainedDescription = "N/A"
        Else
            vTmpInjury.InjurySustainedDescription = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.InjuryDetails))
        End If

        vTmpInjury.HospitalAttendance = DoesHaveHospital

        Dim vTempOrg As SOLMELIN.Org
        Dim vTmpOrgDetails As SOLMELIN.BasicOrgDetails

        ' A second pass over the same list loads each entry that has a HospitalID, checks it and
        ' turns it into a hospital model. An incomplete hospital record therefore aborts the whole
        ' build.
        If DoesHaveHospital = True Then

            vTempOrg = New SOLMELIN.Org

            For Each vTmpCaseHospital As SOLMELIN.CaseHospital In pCase.CaseHospitals

                If vTmpCaseHospital.HospitalID = Nothing Then Continue For

                ' One Org instance is reused for every hospital; only its ID changes before each
                ' lookup.
                vTempOrg.ID = vTmpCaseHospital.HospitalID

                vTmpOrgDetails = vTempOrg.GetOrgDetails(cManagerSettings.gConn, False)

                If vTmpOrgDetails.Name.Trim = "" Then
                    Throw New Exception("Hospital Name Is required")
                End If

                If vTmpOrgDetails.Postcode.Trim = "" Then
                    Throw New Exception("Hospital Postcode Is required")
                End If

                If vTmpOrgDetails.SubType = Nothing OrElse vTmpOrgDetails.SubType.Trim() = "" Then
                    Throw New Exception("Hospital Type (NHS/Private) Is required For " & vTmpOrgDetails.Name)
                End If


                Dim vTmpHospType As Object
                Dim vTmpHospAddress As Object = New Object


                vTmpHospType = CType(Nothing, SOLMELIN.ClaimsPortal.Model.CtInputHospitalR3.HospitalTypeEnum)

                ' Only the exact SubType "NHS" maps to _0; any other non-blank sub-type is sent as
                ' _1.
                If vTmpOrgDetails.SubType = "NHS" Then
                    vTmpHospType = SOLMELIN.ClaimsPortal.Model.CtInputHospitalR3.HospitalTypeEnum._0
                Else
                    vTmpHospType = SOLMELIN.ClaimsPortal.Model.CtInputHospitalR3.HospitalTypeEnum._1
                End If

                vTmpHospAddress = New SOLMELIN.ClaimsPortal.Model.CtHospitalAddress2(Nothing, Nothing, Nothing, Nothing)
                ' House number and first street line are joined with a space. AddressLine2 to
                ' AddressLine4 are set only when Street2, Town or County have non-blank text, and
                ' otherwise stay Nothing from the constructor.
                vTmpHospAddress.AddressLine1 = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(vTmpOrgDetails.HouseID & " " & vTmpOrgDetails.Street1))


                If vTmpOrgDetails.Street2 <> Nothing AndAlso vTmpOrgDetails.Street2.Trim <> "" Then
                    vTmpHospAddress.AddressLine2 = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(vTmpOrgDetails.Street2))
                End If

                If vTmpOrgDetails.Town <> Nothing AndAlso vTmpOrgDetails.Town.Trim <> "" Then
                    vTmpHospAddress.AddressLine3 = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(vTmpOrgDetails.Town))
                End If

                If vTmpOrgDetails.County <> Nothing AndAlso vTmpOrgDetails.County.Trim <> "" Then
                    vTmpHospAddress.AddressLine4 = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(vTmpOrgDetails.County))
                End If

                ' Name and Postcode are passed as loaded, without the byte conversion applied to
                ' the address lines.
                vTmpHospitals.Add(New SOLMELIN.ClaimsPortal.Model.CtInputHospitalR3(vTmpHospAddress, vTmpHospType, vTmpOrgDetails.Name, vTmpOrgDetails.Postcode))
                vTmpOrgDetails = Nothing

            Next

            vTempOrg = Nothing

        End If

        ' RehabRecommended maps to RehabilitationUndertaken as "Y" to _0, "N" to _1 and "S" to _3.
        ' Only "Y" carries the recommended-treatment text.
        If pCase.RehabRecommended = "Y"c Then

            If pAPIType = "rta" Then
                vTmpRehab.RehabilitationUndertaken = SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation.RehabilitationUndertakenEnum._0
            Else
                vTmpRehab.RehabilitationUndertaken = SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation.RehabilitationUndertakenEnum._0
            End If

            vTmpRehab.RehabilitationTreatment = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.RehabRecommendedDetails))

            If pCase.RehabNeeds = "Y"c Then
                vTmpRehab.RehabilitationNeeds = True
                vTmpRehab.RehabilitationDetails = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.RehabNeedsDetails))
            Else
                vTmpRehab.RehabilitationNeeds = False
            End If

        ElseIf pCase.RehabRecommended = "N"c Or pCase.RehabRecommended = "S"c Then

            If pCase.RehabRecommended = "N"c Then
                If pAPIType = "rta" Then
                    vTmpRehab.RehabilitationUndertaken = SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation.RehabilitationUndertakenEnum._1
                Else
                    vTmpRehab.RehabilitationUndertaken = SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation.RehabilitationUndertakenEnum._1
                End If

            Else
                If pAPIType = "rta" Then
                    vTmpRehab.RehabilitationUndertaken = SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation.RehabilitationUndertakenEnum._3
                Else
                    vTmpRehab.RehabilitationUndertaken = SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation.RehabilitationUndertakenEnum._3
                End If

                vTmpRehab.RehabilitationNeeds = False

            End If

            ' For both "N" and "S", RehabilitationNeeds and its details are taken from RehabNeeds,
            ' so this assignment decides the final value.
            If pCase.RehabNeeds = "Y"c Then

                vTmpRehab.RehabilitationNeeds = True
                vTmpRehab.RehabilitationDetails = System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pCase.RehabNeedsDetails))

            Else
                vTmpRehab.RehabilitationNeeds = False
            End If

        Else

            ' This branch is reached only when validation was skipped for the vehicle-owner
            ' status. Treatment is reported as _3, with no needs.
            If pAPIType = "rta" Then
                vTmpRehab.RehabilitationUndertaken = SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation.RehabilitationUndertakenEnum._3
            Else
                vTmpRehab.RehabilitationUndertaken = SOLMELIN.ClaimsPortal.Model.CtInputRehabilitation.RehabilitationUndertakenEnum._3
            End If

            vTmpRehab.RehabilitationNeeds = False

        End If

        ' An empty hospital list is replaced by Nothing, so the document carries no hospital
        ' collection instead of an empty one.
        If vTmpHospitals.Count = 0 Then
            vTmpHospitals = Nothing
        End If

        Dim vDocumentInputMedicalDetails As Object = New Object

        ' The outer model must match pAPIType because the injury object built above has the
        ' matching rta or ELPL type.
        If pAPIType = "rta" Then
            vDocumentInputMedicalDetails = New SOLMELIN.ClaimsPortal.Model.DocumentInputMedicalDetails(vTmpInjury, vTmpHospitals, vTmpRehab)
        Else
            vDocumentInputMedicalDetails = New SOLMELIN.ClaimsPortal.Model.DocumentInputMedicalDetailsElpl(vTmpInjury, vTmpHospitals, vTmpRehab)
        End If


        Return vDocumentInputMedicalDetails

    End Function


    ''' <summary>
    ''' Builds the claimant representative section from the case's fee earner and the firm's own
    ''' organisation record, and returns the rta-shaped or ELPL-shaped model as Object. The fee
    ''' earner's forename, surname, work phone and email and the company name are required, and each
    ''' missing one throws before any model is built.
    ''' </summary>
    Private Function SetClaimAndClaimantDetails(pAPIType As String)

        Dim vTmpClaimantDetailsClaimantRepresentative As Object = New Object
        Dim vFeeEarner As New SOLMELIN.User

        vFeeEarner.ID = pCase.FeeEarnerID
        Dim vInteger As Integer = 0
        ' Loads the fee earner's record using the ID copied from pCase.FeeEarnerID.
        vFeeEarner.GetDetails(cManagerSettings.gConn, False, False, cManagerSettings.gAppVersionNumber, vInteger)

        ' The company organisation ID must be configured before its address details can be loaded
        ' below.
        If cManagerSettings.gYourCompanyOrgID.Trim.Trim = "" Then
            Throw New Exception("Please setup up Company Address Details Using the Tools Menu")
        End If

        If vFeeEarner.Forename = Nothing OrElse vFeeEarner.Forename.Trim() = "" Then
            Throw New Exception("Fee Earner Forename Is required")
        End If

        If vFeeEarner.Surname = Nothing OrElse vFeeEarner.Surname.Trim() = "" Then
            Throw New Exception("Fee Earner Surname Is required")
        End If

        If vFeeEarner.WorkPhone = Nothing OrElse vFeeEarner.WorkPhone.Trim() = "" Then
            Throw New Exception("Fee Earner Work Phone number Is required")
        End If

        If vFeeEarner.EmailAddress = Nothing OrElse vFeeEarner.EmailAddress.Trim() = "" Then
            Throw New Exception("Fee Earner Email Address Is required")
        End If

        Dim vCompanyAddressDetails As New SOLMELIN.BasicOrgDetails

        Dim vOrg As New SOLMELIN.Org
        vOrg.ID = cManagerSettings.gYourCompanyOrgID

        vCompanyAddressDetails = vOrg.GetOrgDetails(cManagerSettings.gConn, False)

        If vCompanyAddressDetails.Name = Nothing OrElse vCompanyAddressDetails.Name.Trim() = "" Then
            Throw New Exception("Company Name Is required")
        End If

        ' The model variant is chosen by CaseSubType "A", while pAPIType is still passed to
        ' SetAddress and SetReferralSourceInfo. Any other sub-type gets the ELPL representative
        ' model, which carries no referral source info.
        If pCase.CaseSubType = "A" Then

            vTmpClaimantDetailsClaimantRepresentative = New SOLMELIN.ClaimsPortal.Model.DocumentInputClaimAndClaimantDetailsClaimantRepresentative(Nothing, Nothing)
            ' Arguments are the company address built by SetAddress, the company name, the literal
            ' "[PREFILLED]", the fee earner's email, names and work phone, and the case ID as
            ' text.
            vTmpClaimantDetailsClaimantRepresentative.CompanyDetails = New SOLMELIN.ClaimsPortal.Model.CtInputClaimantRepresentativeCompanyDetails(SetAddress(vCompanyAddressDetails.Entity, vCompanyAddressDetails.ID, vCompanyAddressDetails.HouseID, vCompanyAddressDetails.Street1, vCompanyAddressDetails.Street2,
                                                                                                                                               vCompanyAddressDetails.District, vCompanyAddressDetails.Town, vCompanyAddressDetails.County, vCompanyAddressDetails.Country,
                                                                                                                                               vCompanyAddressDetails.Postcode, pAPIType), vCompanyAddressDetails.Name, "[PREFILLED]", vFeeEarner.EmailAddress, vFeeEarner.Forename, vFeeEarner.MiddleName, vFeeEarner.Surname, vFeeEarner.WorkPhone, pCase.ID.ToString, Nothing, Nothing)

            vTmpClaimantDetailsClaimantRepresentative.ReferralSourceInfo = SetReferralSourceInfo(pAPIType)

        Else

            vTmpClaimantDetailsClaimantRepresentative = New SOLMELIN.ClaimsPortal.Model.DocumentInputClaimAndClaimantDetailsClaimantRepresentativeElpl(Nothing)
            vTmpClaimantDetailsClaimantRepresentative.CompanyDetails = New SOLMELIN.ClaimsPortal.Model.CtInputClaimantRepresentativeCompanyDetailsElpl(SetAddress(vCompanyAddressDetails.Entity, vCompanyAddressDetails.ID, vCompanyAddressDetails.HouseID, vCompanyAddressDetails.Street1, vCompanyAddressDetails.Street2,
                                                                                                                                               vCompanyAddressDetails.District, vCompanyAddressDetails.Town, vCompanyAddressDetails.County, vCompanyAddressDetails.Country,
                                                                                                                                               vCompanyAddressDetails.Postcode, pAPIType), vCompanyAddressDetails.Name, "[PREFILLED]", vFeeEarner.EmailAddress, vFeeEarner.Forename, vFeeEarner.MiddleName, vFeeEarner.Surname, vFeeEarner.WorkPhone, pCase.ID.ToString)
        End If


        Return vTmpClaimantDetailsClaimantRepresentative

    End Function

End Class
