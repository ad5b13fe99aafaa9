' Refreshes the batch form's reference data. It records the ELPL process version as a parameter,
' copies hospital lists into local Org records, and synchronises insurer organisations from a
' pipe-delimited list file. The hospital list comes from either the RapidClass web service or the
' ClaimsPortal Organisation API. The insurer routine downloads the list into a local file first
' and then reads that file row by row, matching each insurer to an existing Org or looking it up
' remotely. All routines share the global connection, parameter collection and debug flag, and
' append progress to txtStatus. Failures go to the shared error handler, and errors inside loops
' are caught per item so one bad record does not stop the rest.
Imports cManagerCommon

Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fetches the current ELPL process version from the web service and saves it as the
    ''' ProcVer_ELPL parameter. Unlike the list routines below, its catch block rethrows after
    ''' logging, so the caller sees the failure.
    ''' </summary>
    Private Sub GetProcessVersion_ELPL(ByVal pUser As SOLMELIN.User)
        Try
            Dim lWS As New cManagerCommon.RapidClass
            Dim lSystemProcessVersion As cManagerCommon.PIPWSWebReference.systemProcessVersion = lWS.GetSystemProcessVersion_ELPL(pUser).ReturnData
            ' Folds major and minor into one decimal by dividing the minor part by ten. For
            ' example, major 2 and minor 5 give 2.5. A minor value of 10 or more carries into the
            ' whole part, so 2 and 12 give 3.2.
            Dim vRapidProcessVersion As Decimal = lSystemProcessVersion.versionMajor + (lSystemProcessVersion.versionMinor / 10)

            Dim lParmToSet As New SOLMELIN.Parm
            lParmToSet.Code = 6
            lParmToSet.ID = "ProcVer_ELPL"
            lParmToSet.CharValue = "Claims Portal ELPL Process Version - Current"
            ' The version is stored as a Single in the parameter's real value. The char value only
            ' holds a fixed description.
            lParmToSet.RealValue = Convert.ToSingle(vRapidProcessVersion)
            ' UpdateParmRecord returns the parameter collection, and that result replaces
            ' gParameters so later reads in this run see the new value.
            gParameters = lParmToSet.UpdateParmRecord(gConn, gParameters, pUser.ID, False)
            If gDebug = True Then
                txtStatus.Text &= "ELPL Process Version = " & vRapidProcessVersion.ToString() & System.Environment.NewLine
            End If
        Catch ex As Exception
            txtStatus.Text &= "..........An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            Call NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Downloads hospitals through the RapidClass web service and writes each one as an active
    ''' hospital Org. The outer catch logs and reports but does not rethrow, so a failed download
    ''' ends this step without stopping the batch.
    ''' </summary>
    Private Sub ProcessHospitalsList(ByVal pUser As SOLMELIN.User)

        Dim lRapid As New cManagerCommon.RapidClass
        Try
            ' For V2.9 of the PIPWS we should Download the entire list of Hospitals as cityMap does change and then upload the changed hospitals to the API

            Dim lReturn As RapidClass.RapidClassResponse = lRapid.GetHospitals(pUser)
            ' A set ResponseCode marks a failed call. It is turned into an exception so the outer
            ' catch logs it with the service message and response text.
            If lReturn.ResponseCode Then
                Throw New Exception(lReturn.Message & " : " & lReturn.ResponseString)
            Else
                Dim lHospitalsList As cManagerCommon.PIPWSWebReference.hospital() = lReturn.ReturnData
                ' A Nothing list is reported as "No Hospitals" rather than as an error.
                If lHospitalsList Is Nothing = True Then
                    txtStatus.Text &= "No Hospitals" & System.Environment.NewLine
                Else
                    Dim lRow As Integer = 0
                    For Each lHospital As cManagerCommon.PIPWSWebReference.hospital In lHospitalsList
                        lRow += 1
                        ' Each hospital has its own Try block, so one failed update is logged and
                        ' reported and the loop moves on to the next hospital.
                        Try
                            If gDebug = True Then
                                txtStatus.Text &= DateTime.Now.ToLongTimeString() & " Processing Hospital " & lHospital.name & System.Environment.NewLine
                            End If

                            Dim lNewOrg As New SOLMELIN.Org
                            lNewOrg.Name = lHospital.name
                            lNewOrg.HouseID = lHospital.addressLine1
                            lNewOrg.Street1 = lHospital.addressLine2
                            lNewOrg.Street2 = lHospital.addressLine3
                            lNewOrg.Town = lHospital.addressLine4
                            lNewOrg.Postcode = lHospital.postCode
                            lNewOrg.Status = "Active"
                            ' Every downloaded hospital is written with Status "Active".
                            ' UpdateRapidHospital decides how it is stored against existing
                            ' records.
                            lNewOrg.UpdateRapidHospital(gConn, pUser.ID)
                            lNewOrg = Nothing

                        Catch ex As Exception
                            txtStatus.Text &= "Error Updating Hospital" & lHospital.name & System.Environment.NewLine
                            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
                            Call NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor,
                                                                             gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u),
                                                                             NorteVo.TDES.DecryptString(p))
                        End Try
                    Next
                End If
            End If
        Catch ex As Exception
            txtStatus.Text &= "..........An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            Call NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
        End Try
    End Sub

    ''' <summary>
    ''' Overload that reads hospitals through the ClaimsPortal Organisation API, using the
    ''' configured base URL and auth token, the caller's API type and version, and the user's
    ''' AlternateID. It maps fields the same way as the RapidClass version.
    ''' </summary>
    Private Sub ProcessHospitalsList(ByVal pUser As SOLMELIN.User, pApiType As String, pAPIVersion As String)

        Try
            Dim lClaimsPortal As New cManagerCommon.ClaimsPortal
            'http://www.balr.uk/API/RTA/1.0.0/hospital/list
            Dim lOrganisation As New SOLMELIN.ClaimsPortal.API.Organisation

            'gUseClaimsPortalAPIs -  Parm("SYS", "USECLAIMS")
            'gClaimsPortal_BaseURL - Parm("SYS", "CLAIMS_BASE")
            'gClaimsPortal_AuthToken - Parm("SYS", "CLAIMS_AUTH")

            Dim lReturn As SOLMELIN.ClaimsPortal.Model.HospitalsResponse = lOrganisation.getHospitalList(gClaimsPortal_BaseURL, pApiType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID)
            ' Both a Nothing response and a response with no list are treated as "No Hospitals",
            ' not as failures.
            If lReturn Is Nothing OrElse lReturn.HospitalsList Is Nothing Then
                txtStatus.Text &= "No Hospitals" & System.Environment.NewLine
            Else
                ' Process
                Dim lRow As Integer = 0
                For Each lHospital As SOLMELIN.ClaimsPortal.Model.Hospital In lReturn.HospitalsList
                    lRow += 1
                    ' Per-hospital Try: a failure is logged and reported, and the remaining
                    ' hospitals are still processed.
                    Try
                        If gDebug = True Then
                            txtStatus.Text &= DateTime.Now.ToLongTimeString() & " Processing Hospital" & lHospital.Name & System.Environment.NewLine
                        End If

                        Dim lNewOrg As New SOLMELIN.Org
                        lNewOrg.Name = lHospital.Name
                        lNewOrg.HouseID = lHospital.AddressLine1
                        lNewOrg.Street1 = lHospital.AddressLine2
                        lNewOrg.Street2 = lHospital.AddressLine3
                        lNewOrg.Town = lHospital.AddressLine4
                        lNewOrg.Postcode = lHospital.PostCode
                        lNewOrg.Status = "Active"
                        ' Same mapping and active status as the RapidClass overload, so both
                        ' sources produce the same local records.
                        lNewOrg.UpdateRapidHospital(gConn, pUser.ID)
                        lNewOrg = Nothing

                    Catch ex As Exception
                        txtStatus.Text &= "Error Updating Hospital" & lHospital.Name & System.Environment.NewLine
                        txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
                        Call NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor,
                                                                             gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u),
                                                                             NorteVo.TDES.DecryptString(p))
                    End Try
                Next
            End If
        Catch ex As Exception
            txtStatus.Text &= "..........An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            Call NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
        End Try
    End Sub

    ''' <summary>
    ''' Synchronises insurer Orgs for one API type ("rta" or otherwise ELPL) from the InsurerIDList
    ''' file. It runs in three stages: download the list to a local copy, apply each row of the
    ''' local copy, then record the list version if the whole file went through. pProcessedVersion
    ''' is the version already applied. The list header's version is compared with it to decide
    ''' whether to rewrite the local file and whether to process the rows at all.
    ''' </summary>
    Private Sub ProcessClaimsPortalOrganisationsList(ByVal pUser As SOLMELIN.User, pProcessedVersion As String, pApiType As String, pAPIVersion As String)

        Dim lWS As New cManagerCommon.RapidClass
        Dim lClaimsPortal As New cManagerCommon.ClaimsPortal
        Dim lOrganisation As New SOLMELIN.ClaimsPortal.API.Organisation
        ' The local copy lives in the system path, named by the upper-cased API type. For example,
        ' "rta" gives InsurerIDList_RTA.txt.
        Dim vInsurerListFileName As String = gCMSPathSystem & "\InsurerIDList_" & pApiType.ToUpper & ".txt"
        ' These two values carry the header's outcome to the final stage. The flag is set only by
        ' a new-version header and is cleared by any failed row.
        Dim pUpdateProcessedVersion As Boolean
        Dim pNewVersion As String = ""

        ' Download
        Dim endresponse As System.Net.HttpWebResponse = Nothing
        Dim myStreamReader As System.IO.StreamReader = Nothing
        Try
            Dim newRequest As System.Net.HttpWebRequest
            Dim tmpStream As System.IO.Stream

            ' The download URL uses the same file name under the InsurerListBaseURL setting, with
            ' a 60,000 ms (60 second) timeout.
            newRequest = CType(System.Net.WebRequest.Create(My.Settings.InsurerListBaseURL & "InsurerIDList_" & pApiType.ToUpper & ".txt"), System.Net.HttpWebRequest)
            newRequest.Timeout = 60000
            endresponse = CType(newRequest.GetResponse(), System.Net.HttpWebResponse)
            tmpStream = endresponse.GetResponseStream()
            myStreamReader = New System.IO.StreamReader(tmpStream)
            ' Only the first line is read here. It is expected to be HEADER|version|date|HEADER,
            ' and column 1 holds the list version.
            Dim vTestLine As String = myStreamReader.ReadLine()
            Dim vHeader As String() = vTestLine.Split("|"c)
            ' A header that fails the format checks is logged and reported, and the local file is
            ' left untouched. The rows stage then works from whatever local copy already exists.
            If vHeader.Length <> 4 And vHeader(0) <> "HEADER" Then
                txtStatus.Text &= "File Format of https://www.downloads.example/cManager/InsurerIDList_" & pApiType.ToUpper & ".txt Incorrect. File Format is Insurer Name|Contact Name|Insurer Org ID|raPId Insurer Name and starts with HEADER|version|date|HEADER" & System.Environment.NewLine & vTestLine & System.Environment.NewLine
                Call NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("File Format of https://www.downloads.example/cManager/InsurerIDList_" & pApiType.ToUpper & ".txt Incorrect"), vTestLine, gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            Else
                If vHeader(0) <> "HEADER" Then
                    txtStatus.Text &= "File Format of https://www.downloads.example/cManager/InsurerIDList_" & pApiType.ToUpper & ".txt Incorrect. File Format is Insurer Name|Contact Name|Insurer Org ID|raPId Insurer Name and starts with HEADER|version|date|HEADER" & System.Environment.NewLine & vTestLine & System.Environment.NewLine
                    Call NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("File Format of https://www.downloads.example/cManager/InsurerIDList_" & pApiType.ToUpper & ".txt Incorrect"), vTestLine, gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                Else
                    ' The local copy is rewritten only when the downloaded version differs from
                    ' the processed one or no local copy exists. Otherwise the existing file is
                    ' kept, and the header check in the rows stage ends the routine.
                    If vHeader(1) <> pProcessedVersion Or Not System.IO.File.Exists(vInsurerListFileName) Then ' Update List and processed version if differbecause there is a new one or the file dosn't exist
                        ' Update the InsurerListFile
                        Using objWriter As New System.IO.StreamWriter(vInsurerListFileName)
                            ' The header already read is written first, then the rest of the
                            ' stream line by line, so the local file is a full copy of the
                            ' download.
                            While vTestLine IsNot Nothing
                                objWriter.WriteLine(vTestLine)
                                vTestLine = myStreamReader.ReadLine()
                            End While
                        End Using
                    End If
                End If
            End If
            ' The response is closed and cleared here so the Finally block does not close it a
            ' second time.
            endresponse.Close()
            endresponse = Nothing
        Catch ex As Exception
            txtStatus.Text &= "Error Getting RTA Insurer List from Details https://www.downloads.example/cManager/InsurerIDList_" & pApiType.ToUpper & ".txt" & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            ' A download failure is logged and reported but not rethrown. Processing goes on with
            ' any existing local copy.
            Call NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Getting RTA Insurer List from Details https://www.downloads.example/cManager/InsurerIDList_" & pApiType.ToUpper & ".txt", gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
        Finally
            ' The Finally block releases the reader and any still-open response, on both the
            ' success path and the failure path.
            If myStreamReader IsNot Nothing Then myStreamReader.Close()
            If endresponse IsNot Nothing Then endresponse.Close()
        End Try



        ' Update Insurer List
        If Not System.IO.File.Exists(vInsurerListFileName) Then
            ' With no local copy there is nothing to apply. The version flag is still unset, so no
            ' parameter is updated.
            txtStatus.Text &= "Can't find file: " & vInsurerListFileName & System.Environment.NewLine
        Else
            Using objInsurerList As System.IO.StreamReader = System.IO.File.OpenText(vInsurerListFileName)
            Dim vRowString As String = objInsurerList.ReadLine
            Dim vInsurerName As String = ""
            Dim vOldInsurerName As String = ""
            Dim vInsurerId As String = ""
            Dim vInsurerSheetName As String = ""

            ' Each row is parsed on its own. The header row decides whether to continue, and every
            ' other row is one insurer: Insurer Name|second name|Insurer Org ID|sheet name.
            Do While vRowString IsNot Nothing
                Try
                    ' A blank line splits into a single empty column. It then fails the
                    ' column-count check and is logged as a format error without stopping the
                    ' loop.
                    Dim lColumn As String() = vRowString.Split("|"c)
                    vInsurerName = lColumn(0).Trim()

                    If lColumn.Length <> 4 And vInsurerName <> "HEADER" Then
                        txtStatus.Text &= "File Format Incorrect. File Format is Insurer Name|Contact Name|Insurer Org ID|raPId Insurer Name and starts with HEADER|version|data|HEADER" & System.Environment.NewLine & vRowString.Trim & System.Environment.NewLine
                    Else
                        vOldInsurerName = lColumn(1).Trim
                        vInsurerId = lColumn(2).Trim
                        vInsurerSheetName = lColumn(3).Trim


                        ' A header row has HEADER in both its first and last column, and its
                        ' second column is the list version.
                        If vInsurerName = "HEADER" And vInsurerSheetName = "HEADER" Then
                            txtStatus.Text &= DateTime.Now.ToLongTimeString() & "  Processing " & pApiType.ToUpper & " Insurer List " & vOldInsurerName & System.Environment.NewLine

                            ' If the list version was already processed, Exit Sub leaves the
                            ' routine. The Using block still closes the file, but the version
                            ' parameter and ClearAlternateIDs stage are skipped.
                            If vOldInsurerName.Trim = pProcessedVersion Then
                                txtStatus.Text &= "This " & pApiType.ToUpper & " version already processed. Insurer list ignored." & System.Environment.NewLine
                                Exit Sub
                            Else
                                pNewVersion = vOldInsurerName.Trim
                                txtStatus.Text &= "New " & pApiType.ToUpper & " version detected. Processing InsurerList_" & pApiType.ToUpper & ".txt" & System.Environment.NewLine
                                ' A new version arms the final parameter update. pNewVersion keeps
                                ' the version text that will be saved.
                                pUpdateProcessedVersion = True

                                ' MaintainDownloadedOrgs is run with "SetAllInactive" for this
                                ' API's org type before any insurer row is applied. Each row that
                                ' follows sets its own Org back to Active.
                                MaintainDownloadedOrgs("SetAllInactive", If(pApiType = "rta", "Insurance", "ELPL_Ins"), "I")

                            End If
                        Else
                            ' The lookup name combines both names when they differ. For example,
                            ' "Alpha|Beta|…" becomes "Alpha (Beta)" and "Alpha|Alpha|…" stays
                            ' "Alpha". This matches the name stored for new Orgs further down, so
                            ' later runs find the same records.
                            Dim vInsurerNameFilter As String = vInsurerName

                            If vInsurerName <> vOldInsurerName Then
                                vInsurerNameFilter &= " (" & vOldInsurerName & ")"
                            End If

                            Dim VClaimsPortal_InsurerId As String = vInsurerId.Trim

                            Dim vInsurerType As String
                            ' "rta" maps to the Insurance org type, and any other API type maps to
                            ' ELPL_Ins. The same choice is repeated for vType below.
                            If pApiType = "rta" Then
                                vInsurerType = "Insurance"
                            Else
                                vInsurerType = "ELPL_Ins"
                            End If
                            ' Insurer Details
                            Dim lInsurer As New SOLMELIN.Org
                            ' An existing Org matched by ClaimsPortal ID, name and type is just
                            ' loaded and set back to Active. Only unmatched insurers trigger a
                            ' remote lookup.
                            If lInsurer.GetOrgIDByAlternativeID(gConn, VClaimsPortal_InsurerId, vInsurerNameFilter, vInsurerType) Then
                                lInsurer.MoveToGlobals(gConn)
                                lInsurer.Status = "Active"
                                lInsurer.UpdateRapidOrg(gConn, pUser.ID, vInsurerType)
                                lInsurer = Nothing
                            Else
                                ' WaitABit runs before each remote organisation lookup, with
                                ' gTestSystem and the numbers 30 and 50.
                                WaitABit(gTestSystem, 30, 50)

                                Dim vClaimsPortal_Organisation As SOLMELIN.ClaimsPortal.Model.OrganisationResponse
                                ' gUseClaimsPortalAPIs picks the REST client or the RapidClass web
                                ' service. Both results end up as an OrganisationResponse, so the
                                ' Org-building code below has a single path.
                                If gUseClaimsPortalAPIs = True Then
                                    vClaimsPortal_Organisation = lOrganisation.getOrganisation(gClaimsPortal_BaseURL, pApiType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, "/" & vInsurerId.Trim)

                                Else
                                    Dim vReturn As RapidClass.RapidClassResponse
                                    If pApiType = "rta" Then
                                        ' The organisation is addressed by a path of "/" plus the
                                        ' trimmed insurer ID, with separate web service calls for
                                        ' RTA and ELPL.
                                        vReturn = lWS.GetOrganisationDetails(pUser, "/" & vInsurerId.Trim, Nothing)
                                    Else
                                        vReturn = lWS.GetOrganisationDetails_ELPL(pUser, "/" & vInsurerId.Trim, Nothing)
                                    End If
                                    ' A failed web service response is raised as an exception,
                                    ' which the row's catch turns into a logged row failure.
                                    If vReturn.ResponseCode Then
                                        Throw New Exception(vReturn.Message & " : " & vReturn.ResponseString)
                                    Else
                                        Dim lOrg As cManagerCommon.PIPWSWebReference.organisation = vReturn.ReturnData
                                        ' Transfer to ClaimsPortal organisation
                                        vClaimsPortal_Organisation = New SOLMELIN.ClaimsPortal.Model.OrganisationResponse(Nothing, Nothing, Nothing, Nothing)
                                        ' Copies the web service organisation field by field into
                                        ' the ClaimsPortal model. District is not copied in this
                                        ' branch.
                                        vClaimsPortal_Organisation.OrganisationId = lOrg.organisationId
                                        vClaimsPortal_Organisation.OrganisationPath = lOrg.organisationPath
                                        vClaimsPortal_Organisation.OrganisationName = lOrg.organisationName
                                        vClaimsPortal_Organisation.Address = New SOLMELIN.ClaimsPortal.Model.Address(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                                        vClaimsPortal_Organisation.Address.AddressType = lOrg.address.addressType
                                        vClaimsPortal_Organisation.Address.HouseName = lOrg.address.houseName
                                        vClaimsPortal_Organisation.Address.HouseNumber = lOrg.address.houseNumber
                                        vClaimsPortal_Organisation.Address.Street1 = lOrg.address.street1
                                        vClaimsPortal_Organisation.Address.Street2 = lOrg.address.street2
                                        vClaimsPortal_Organisation.Address.City = lOrg.address.city
                                        vClaimsPortal_Organisation.Address.County = lOrg.address.county
                                        vClaimsPortal_Organisation.Address.Country = lOrg.address.country
                                        vClaimsPortal_Organisation.Address.PostCode = lOrg.address.postCode
                                    End If
                                End If

                                If gDebug = True Then
                                    txtStatus.Text &= DateTime.Now.ToLongTimeString() & "  Processing " & pApiType & " Organisation " & vClaimsPortal_Organisation.OrganisationName & System.Environment.NewLine
                                End If

                                Dim lNewOrg As New SOLMELIN.Org
                                ' New Orgs get the same combined name that the earlier lookup used
                                ' as its filter.
                                If vInsurerName = vOldInsurerName Then
                                    ' Allows us to duplicate Insurers
                                    lNewOrg.Name = vInsurerName
                                Else
                                    lNewOrg.Name = vInsurerName & " (" & vOldInsurerName & ")"
                                End If

                                ' HouseID is built from house name and number. "Rose House" and
                                ' "12" give "Rose House 12", a number alone gives "12", and if
                                ' both are blank the value falls back to "-".
                                If vClaimsPortal_Organisation.Address.HouseName IsNot Nothing AndAlso vClaimsPortal_Organisation.Address.HouseName.Trim <> "" Then
                                    lNewOrg.HouseID = vClaimsPortal_Organisation.Address.HouseName & " "
                                End If
                                If vClaimsPortal_Organisation.Address.HouseNumber IsNot Nothing AndAlso vClaimsPortal_Organisation.Address.HouseNumber.Trim <> "" Then
                                    lNewOrg.HouseID &= vClaimsPortal_Organisation.Address.HouseNumber
                                End If
                                If String.IsNullOrWhiteSpace(lNewOrg.HouseID) Then lNewOrg.HouseID = "-"
                                lNewOrg.Street1 = vClaimsPortal_Organisation.Address.Street1
                                lNewOrg.Street2 = vClaimsPortal_Organisation.Address.Street2
                                lNewOrg.District = vClaimsPortal_Organisation.Address.District
                                lNewOrg.Town = vClaimsPortal_Organisation.Address.City
                                lNewOrg.County = vClaimsPortal_Organisation.Address.County
                                lNewOrg.Country = vClaimsPortal_Organisation.Address.Country
                                lNewOrg.Postcode = vClaimsPortal_Organisation.Address.PostCode
                                ' The ClaimsPortal organisation ID and path are kept as the two
                                ' alternative IDs. The ID is what GetOrgIDByAlternativeID matches
                                ' on in later runs.
                                lNewOrg.AlternativeID = vClaimsPortal_Organisation.OrganisationId
                                lNewOrg.AlternativeID2 = vClaimsPortal_Organisation.OrganisationPath
                                ' Only an exact insurer name of "Motor Insurers Bureau" gets
                                ' SubType "M". Every other insurer gets "I".
                                If vInsurerName = "Motor Insurers Bureau" Then
                                    lNewOrg.SubType = "M"
                                Else
                                    lNewOrg.SubType = "I"
                                End If
                                lNewOrg.Status = "Active"
                                Dim vType As String
                                If pApiType = "rta" Then
                                    vType = "Insurance"
                                Else
                                    vType = "ELPL_Ins"
                                End If
                                lNewOrg.UpdateRapidOrg(gConn, pUser.ID, vType)
                                lNewOrg = Nothing
                            End If

                        End If
                    End If
                Catch ex As Exception
                    ' Any failed row clears the flag, so the new version is not recorded and
                    ' ClearAlternateIDs is skipped. A later run with the same list version will
                    ' then process the rows again.
                    pUpdateProcessedVersion = False
                    txtStatus.Text &= "Error Getting Org Details " & vRowString.Trim & System.Environment.NewLine
                    txtStatus.Text &= ex.Message & System.Environment.NewLine
                    txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
                    Call NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, vRowString.Trim, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))

                End Try
                vRowString = objInsurerList.ReadLine
            Loop
            End Using

        End If

        ' If processed the file and got a new version Update the process version parm
        If pUpdateProcessedVersion And Not String.IsNullOrWhiteSpace(pNewVersion) Then
            Dim lParmToSet As New SOLMELIN.Parm
            lParmToSet.Code = 6
            ' The version is saved per API type, for example InsurerListVersion_RTA, in the char
            ' value. The int and real values are cleared.
            lParmToSet.ID = "InsurerListVersion_" & pApiType.ToUpper
            lParmToSet.SubID = Nothing
            lParmToSet.CharValue = pNewVersion
            lParmToSet.IntValue = Nothing
            lParmToSet.RealValue = Nothing
            gParameters = lParmToSet.UpdateParmRecord(gConn, gParameters, pUser.ID, False)

            ' After a successful pass, MaintainDownloadedOrgs is called with "ClearAlternateIDs"
            ' for the same org type and subtype "I".
            MaintainDownloadedOrgs("ClearAlternateIDs", If(pApiType = "rta", "Insurance", "ELPL_Ins"), "I")

        End If
    End Sub

End Class
