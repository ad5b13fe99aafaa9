' Reads the claims portal's record of an interim or final settlement pack and stores it against a
' case. Each Process method fetches the claim XML (GetClaim for subtype "A", GetClaim_ELPL
' otherwise) and throws if the response code is not Ok. It then loads the pack from the database
' with Read, overlays totals, CRU details and one LossDetails per defendant response, appends a
' case note, saves with Update, and refreshes the case's time limit through GetRapidTimeOut using
' the same XML. XPaths switch on the case's ProcessVersion against release thresholds held in
' globals. Optional attributes fall back to empty or zero, but some are read unguarded and abort
' the method when absent.
Imports System.Xml
Imports SOLMELIN
Imports RestSharp

Imports System.Globalization

Partial Public Class RapidClass

    ''' <summary>
    ''' Returns the portal's current time limit for the claim. When pClaimXML is Nothing, the claim
    ''' is fetched again: GetClaim for subtype "A", GetClaim_ELPL otherwise. Callers that already
    ''' hold the claim pass it in to avoid a second request. Any failure here is appended to
    ''' ptxtStatus instead of thrown, and the case's stored time limit is returned.
    ''' </summary>
    Public Function GetRapidTimeOut(ByRef ptxtStatus As String, pUser As User, pApplicationId As String, pCase As [Case], pClaimXML As XmlDocument) As DateTime
        ' A separate RapidClass instance makes the portal request, so no state of the current
        ' instance is involved.
        Dim oRapid As New RapidClass
        Dim respDetails As RapidClassResponse
        Dim xmlClaimDoc As XmlDocument
        Dim dtTimeOut As DateTime
        ' On this path the response code is not checked; ReturnData is used as returned.
        If pClaimXML Is Nothing Then 'i.e. no claim details provided
            If pCase.CaseSubType = "A" Then
                respDetails = oRapid.GetClaim(pUser, pApplicationId)
            Else
                respDetails = oRapid.GetClaim_ELPL(pUser, pApplicationId)
            End If
            xmlClaimDoc = respDetails.ReturnData
        Else
            xmlClaimDoc = pClaimXML
        End If

        ' When the CurrentTimeout node is absent, SelectSingleNode returns Nothing and the
        ' attribute access below throws, which the Catch turns into the stored-limit fallback.
        Dim xmlTimeOutNode As XmlNode = xmlClaimDoc.SelectSingleNode("Data/Timeouts/CurrentTimeout")

        Try
            Dim sNewDate As String = xmlTimeOutNode.Attributes("SelectedTimeOut").Value
            ' The timeout type is not used afterwards, but a missing TimeOutType attribute still
            ' sends control to the Catch, so both attributes must exist for the portal date to be
            ' taken.
            Dim sTimeOutType As String = xmlTimeOutNode.Attributes("TimeOutType").Value
            ' Only an exact yyyy-MM-dd value parses; a value with a time part or a different order
            ' fails here and the case's stored limit is returned instead.
            dtTimeOut = DateTime.ParseExact(sNewDate, "yyyy-MM-dd", CultureInfo.InvariantCulture)
            ptxtStatus = ptxtStatus & "..........Claims Portal Time Limit Updated:  " & pCase.ID.ToString & "-" & pApplicationId & "Date: " & dtTimeOut.ToShortDateString & Environment.NewLine
        Catch ex As Exception
            ' The error text and stack trace are appended to the caller's status string rather
            ' than rethrown.
            ptxtStatus = ptxtStatus & Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & Environment.NewLine
            ptxtStatus = ptxtStatus & ex.StackTrace & Environment.NewLine
            dtTimeOut = pCase.raPIDTimeLimit
        End Try

        Return dtTimeOut
    End Function

    ''' <summary>
    ''' Pulls the defendant's reply to an interim payment request into an InterimSettlementPack row
    ''' and the caller's case. Because pCase is ByRef, InterimPaymentDateReceived and raPIDTimeLimit
    ''' are changed on the caller's object. A failed GetClaim or a missing required attribute throws
    ''' out of the method before Update runs.
    ''' </summary>
    Private Function ProcessInterimSettlementPack(ByRef ptxtStatus As String, pUser As User, ByRef pCase As [Case], pApplicationID As String, pNoteType As String) As Boolean
        If gDebug Then ptxtStatus = ptxtStatus & "Processing Interim SettlementPack CaseID " & pCase.ID.ToString & " ApplicationID: " & pApplicationID & Environment.NewLine

        Dim InterimSettlementPack As New InterimSettlementPack
        Dim oRapid As New RapidClass
        Dim respDetails As RapidClassResponse
        Dim xmlClaimDoc As XmlDocument
        If pCase.CaseSubType = "A" Then
            respDetails = oRapid.GetClaim(pUser, pApplicationID)
        Else
            respDetails = oRapid.GetClaim_ELPL(pUser, pApplicationID)
        End If
        ' A non-Ok portal response stops processing before any database read or write; the message
        ' and raw response string are carried in the exception.
        If respDetails.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
            Throw New Exception("Error Obtaining GetClaim for " & pApplicationID & " " & respDetails.Message & " : " & respDetails.ResponseString)
        End If
        xmlClaimDoc = respDetails.ReturnData

        Dim xmlResponseToInterimPaymentRequestNode As XmlNode
        ' The comparison is strictly greater than, so a case whose ProcessVersion equals the
        ' threshold still uses the older single-pack layout. Subtype "A" and other subtypes have
        ' separate thresholds.
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then
            ' Only the first pack in the list is used, and [last()] below takes the most recent
            ' defendant response to the interim payment request.
            Dim xmILPNode As XmlNode = xmlClaimDoc.SelectSingleNode("Data/InterimSettlementPackList/InterimSettlementPack[1]")
            ' The attribute string is converted implicitly to Integer; a missing node or
            ' non-numeric value throws here, outside any Try.
            Dim iPackid As Integer = xmILPNode.Attributes("InterimPaymentNumber").Value
            InterimSettlementPack.PackID = iPackid

            xmlResponseToInterimPaymentRequestNode = xmlClaimDoc.SelectSingleNode("Data/InterimSettlementPackList/InterimSettlementPack[1]/InterimPayment/DefendantResponsesToInterimPaymentRequest[last()]")
        Else
            xmlResponseToInterimPaymentRequestNode = xmlClaimDoc.SelectSingleNode("Data/InterimSettlementPack/InterimPayment/DefendantResponsesToInterimPaymentRequest[last()]")
            ' The older layout holds a single interim pack, so its ID is fixed at 1.
            InterimSettlementPack.PackID = 1
        End If

        ' CaseID and PackID are both set before Read, and InterimOffer is reset after it, so the
        ' offer list saved by Update holds only the lines built from the portal below.
        InterimSettlementPack.CaseID = pCase.ID
        InterimSettlementPack.Read(gConn)
        InterimSettlementPack.InterimOffer = New List(Of LossDetails)

        ' If the node or attribute is missing the Catch leaves the value loaded by Read; if
        ' present but not a number it becomes 0. Decimal.TryParse uses the current culture, so
        ' "1500.50" reads as 1500.50 only where "." is the decimal separator.
        Try
            Dim sValueOfInterimPaymentAgreed As String = xmlResponseToInterimPaymentRequestNode.Attributes("ValueOfInterimPaymentAgreed").Value
            If Not Decimal.TryParse(sValueOfInterimPaymentAgreed, InterimSettlementPack.ValueOfInterimPaymentAgreed) Then
                InterimSettlementPack.ValueOfInterimPaymentAgreed = 0
            End If
        Catch ex As Exception

        End Try

        Dim sAdditionalComments As String = ""
        Try
            sAdditionalComments = xmlResponseToInterimPaymentRequestNode.Attributes("AdditionalComments").Value
        Catch ex As Exception
            sAdditionalComments = ""
        End Try

        InterimSettlementPack.ResponseToInterimPaymentRequest = sAdditionalComments
        Dim sDateOfResponse As String = ""
        ' DateOfResponse is read without a guard; if it is missing the method throws, but only
        ' after the earlier fields have been set in memory, and nothing is saved.
        sDateOfResponse = xmlResponseToInterimPaymentRequestNode.Attributes("DateOfResponse").Value
        ' The received date is written to the caller's case before Update, so a later exception
        ' still leaves this change on pCase.
        pCase.InterimPaymentDateReceived = DateTime.ParseExact(sDateOfResponse, "yyyy-MM-dd", CultureInfo.InvariantCulture)
        InterimSettlementPack.DateOfResponse = pCase.InterimPaymentDateReceived

        Dim xmlLossesToDateNode As XmlNode

        ' Same version switch as above, selecting the loss totals of the first listed pack or of
        ' the single older pack.
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then
            xmlLossesToDateNode = xmlClaimDoc.SelectSingleNode("Data/InterimSettlementPackList/InterimSettlementPack[1]/LossesToDate/Total/LossesTotal")
        Else
            xmlLossesToDateNode = xmlClaimDoc.SelectSingleNode("Data/InterimSettlementPack/LossesToDate/Total/LossesTotal")
        End If

        Try
            Dim sCRUDeductions As String = xmlLossesToDateNode.Attributes("CRUDeductions").Value
            If Not Decimal.TryParse(sCRUDeductions, InterimSettlementPack.CRUDeductions) Then
                InterimSettlementPack.CRUDeductions = 0
            End If
        Catch ex As Exception

        End Try

        ' CRU fields are only refreshed above the release 3 threshold; below it they keep whatever
        ' Read loaded.
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL) Then
            Dim xmlCRUReference As XmlNode = xmlClaimDoc.SelectSingleNode("Data/InterimSettlementPackList/InterimSettlementPack[1]/DefendantRepresentative/CRUReference")
            Dim sCRUReferenceNumber As String = ""
            Try
                sCRUReferenceNumber = xmlCRUReference.Attributes("CRUReferenceNumber").Value
            Catch ex As Exception
            End Try

            Dim sCRUComment As String = ""
            Try
                sCRUComment = xmlCRUReference.Attributes("CRUComment").Value
            Catch ex As Exception
            End Try

            ' The application-level CRU reference is used only when both the number and the
            ' comment are empty; a comment with no number leaves the number blank.
            If sCRUReferenceNumber = "" And sCRUComment = "" Then
                Try
                    sCRUReferenceNumber = xmlClaimDoc.SelectSingleNode("Data/ApplicationData/ApplicationIDs").Attributes("CRUReferenceNumber").Value
                Catch ex As Exception

                End Try
            End If
            InterimSettlementPack.CRUReference = sCRUReferenceNumber
            InterimSettlementPack.CRUComments = sCRUComment
        End If


        Try
            Dim sLossesOffered As String = xmlLossesToDateNode.Attributes("LossesOffered").Value
            If Not Decimal.TryParse(sLossesOffered, InterimSettlementPack.LossesOffered) Then
                InterimSettlementPack.LossesOffered = 0
            End If
        Catch ex As Exception

        End Try

        ' The raw NetValue text is kept outside the Try because it is quoted in the case note; it
        ' stays empty when the attribute is missing.
        Dim sNetValue As String = ""
        Try
            sNetValue = xmlLossesToDateNode.Attributes("NetValue").Value
            Dim sNetValueOfOfferToDate = sNetValue
            If Not Decimal.TryParse(sNetValueOfOfferToDate, InterimSettlementPack.NetValueOfOfferToDate) Then
                InterimSettlementPack.NetValueOfOfferToDate = 0
            End If
        Catch ex As Exception
        End Try

        Try
            Dim sTotalHeads As String = xmlLossesToDateNode.Attributes("TotalHeads").Value
            If Not Decimal.TryParse(sTotalHeads, InterimSettlementPack.TotalHeadsOfNetDamages) Then
                InterimSettlementPack.TotalHeadsOfNetDamages = 0
            End If
        Catch ex As Exception

        End Try

        Dim sComments As String = ""

        Dim xmlDefendantResponseNodes As XmlNodeList
        ' An empty node list leaves InterimOffer empty, and Update then saves the pack with no
        ' offer lines.
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then
            xmlDefendantResponseNodes = xmlClaimDoc.SelectNodes("Data/InterimSettlementPackList/InterimSettlementPack[1]/LossesToDate/DefendantReplies/DefendantResponse")
        Else
            xmlDefendantResponseNodes = xmlClaimDoc.SelectNodes("Data/InterimSettlementPack/LossesToDate/DefendantReplies/DefendantResponse")
        End If

        For Each xmlDefendantResponseNode As XmlNode In xmlDefendantResponseNodes

            Dim AmountInDispute As String = ""
            Try
                AmountInDispute = xmlDefendantResponseNode.Attributes("AmountInDispute").Value
            Catch ex As Exception
                sComments = ""
            End Try


            Try
                sComments = xmlDefendantResponseNode.Attributes("Comments").Value
            Catch ex As Exception
                sComments = ""
            End Try

            Dim sIsGrossAmountAgreed As String = ""
            Try
                sIsGrossAmountAgreed = xmlDefendantResponseNode.Attributes("IsGrossAmountAgreed").Value
            Catch ex As Exception
                sIsGrossAmountAgreed = ""
            End Try

            Dim sLossType As String = ""
            ' LossType is required: it is read without a guard, so a response lacking it throws
            ' and aborts the whole pack.
            sLossType = xmlDefendantResponseNode.Attributes("LossType").Value

            Dim compToSet As String = ""

            Dim sPercContribNegDeductions As String = ""
            Try
                sPercContribNegDeductions = xmlDefendantResponseNode.Attributes("PercContribNegDeductions").Value
            Catch ex As Exception
                sPercContribNegDeductions = ""
            End Try

            Dim sValueOfferedAfterContrib As String = ""
            Try
                sValueOfferedAfterContrib = xmlDefendantResponseNode.Attributes("ValueOfferedAfterContrib").Value
            Catch ex As Exception
                sValueOfferedAfterContrib = ""
            End Try

            Dim sGrossValueOffered As String = ""
            Try
                sGrossValueOffered = xmlDefendantResponseNode.Attributes("GrossValueOffered").Value
            Catch ex As Exception
                sGrossValueOffered = ""
            End Try

            Dim oLossDetails As New LossDetails

            oLossDetails.added = True
            ' Interim offer lines are typed "F"; the final settlement pack below uses "O" for its
            ' lines.
            oLossDetails.Type = "F"
            oLossDetails.LossType = sLossType
            oLossDetails.EvidenceFilename = Nothing
            oLossDetails.Comments = sComments


            If Not Decimal.TryParse(sGrossValueOffered, oLossDetails.GrossValue) Then
                oLossDetails.GrossValue = 0
            End If

            If Not Decimal.TryParse(sValueOfferedAfterContrib, oLossDetails.GrossValueAfterContrib) Then
                oLossDetails.GrossValueAfterContrib = 0
            End If

            If Not Decimal.TryParse(sPercContribNegDeductions, oLossDetails.PercContribNegDeductions) Then
                oLossDetails.PercContribNegDeductions = 0
            End If

            ' Only the exact string "1" marks a line as agreed; a missing attribute or any other
            ' value gives False.
            If sIsGrossAmountAgreed = "1" Then
                oLossDetails.Agreed = True
            Else
                oLossDetails.Agreed = False
            End If

            If Not Decimal.TryParse(AmountInDispute, oLossDetails.AmountInDispute) Then
                oLossDetails.AmountInDispute = 0
            End If

            InterimSettlementPack.InterimOffer.Add(oLossDetails)

        Next

        'append case note regarding processing of interim settelment pack
        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " & pNoteType & ". Amount: " & sNetValue & Environment.NewLine & "Comments : " & sAdditionalComments & Environment.NewLine)
        ' The case note is appended before Update, so a failure in Update still leaves the note
        ' written.
        InterimSettlementPack.Update(gConn, pUser)


        ' Passes the claim already fetched, so no second portal request is made. If the timeout
        ' cannot be read, the stored time limit is kept.
        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, xmlClaimDoc)

    End Function


    ''' <summary>
    ''' Pulls the final agreement data for the element named by pPackType under Data into a
    ''' SettlementPack row. pPackType is placed into every XPath, so it must match an element name
    ''' in the claim XML. The existing row is read before the portal call, so a failed GetClaim
    ''' throws without changing it.
    ''' </summary>
    Private Function ProcessSettlementPack(ByRef ptxtStatus As String, pUser As User, ByRef pCase As [Case], pApplicationID As String, pNoteType As String, pPackType As String) As Boolean
        If gDebug Then ptxtStatus = ptxtStatus & "Processing SettlementPack CaseID " & pCase.ID.ToString & " ApplicationID: " & pApplicationID & Environment.NewLine

        Dim SettlementPack As New SettlementPack
        SettlementPack.CaseID = pCase.ID
        SettlementPack.Read(gConn)


        ' S2Offer is reset after Read so it holds only lines built from the current defendant
        ' responses.
        SettlementPack.S2Offer = New List(Of LossDetails)
        Dim oRapid As New RapidClass
        Dim respDetails As RapidClassResponse
        Dim xmlClaimDoc As XmlDocument
        If pCase.CaseSubType = "A" Then
            respDetails = oRapid.GetClaim(pUser, pApplicationID)
        Else
            respDetails = oRapid.GetClaim_ELPL(pUser, pApplicationID)
        End If
        If respDetails.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
            Throw New Exception("Error Obtaining GetClaim for " & pApplicationID & " " & respDetails.Message & " : " & respDetails.ResponseString)
        End If

        xmlClaimDoc = respDetails.ReturnData
        ' CRUDeductions and NetValue are read without a guard, so a missing CurrentTotal node or
        ' either attribute throws before the pack is updated.
        Dim xmlLossesToDateNode As XmlNode = xmlClaimDoc.SelectSingleNode("Data/" & pPackType & "/LossesToDate/Total/CurrentTotal")

        Dim sCRUDeductions As String = xmlLossesToDateNode.Attributes("CRUDeductions").Value
        If Not Decimal.TryParse(sCRUDeductions, SettlementPack.CRUDeductions) Then
            SettlementPack.CRUDeductions = 0
        End If

        Dim sNetValue As String = xmlLossesToDateNode.Attributes("NetValue").Value
        If Not Decimal.TryParse(sNetValue, SettlementPack.NetValueOfferToDate) Then
            SettlementPack.NetValueOfferToDate = 0
        End If

        ' Same CRU handling as the interim pack, using pPackType in place of the interim list
        ' path.
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL) Then
            Dim xmlCRUReference As XmlNode = xmlClaimDoc.SelectSingleNode("Data/" & pPackType & "/DefendantRepresentative/CRUReference")
            Dim sCRUReferenceNumber As String = ""
            Try
                sCRUReferenceNumber = xmlCRUReference.Attributes("CRUReferenceNumber").Value
            Catch ex As Exception
            End Try

            Dim sCRUComment As String = ""
            Try
                sCRUComment = xmlCRUReference.Attributes("CRUComment").Value
            Catch ex As Exception
            End Try

            If sCRUReferenceNumber = "" And sCRUComment = "" Then
                Try
                    sCRUReferenceNumber = xmlClaimDoc.SelectSingleNode("Data/ApplicationData/ApplicationIDs").Attributes("CRUReferenceNumber").Value
                Catch ex As Exception

                End Try
            End If
            SettlementPack.CRUReference = sCRUReferenceNumber
            SettlementPack.CRUComments = sCRUComment
        End If

        ' Unlike the other totals, the TryParse sits outside the Try, so a missing
        ' InterimPaymentReceived attribute yields "" and sets the value to 0 instead of keeping
        ' the value from Read.
        Dim sInterimPaymentReceived As String = ""
        Try
            sInterimPaymentReceived = xmlLossesToDateNode.Attributes("InterimPaymentReceived").Value
        Catch ex As Exception
        End Try
        If Not Decimal.TryParse(sInterimPaymentReceived, SettlementPack.InterimPaymentReceived) Then
            SettlementPack.InterimPaymentReceived = 0
        End If

        Try
            Dim sDefendantFinalOffer As String = xmlLossesToDateNode.Attributes("LossesOffered").Value
            If Not Decimal.TryParse(sDefendantFinalOffer, SettlementPack.DefendantFinalOffer) Then
                SettlementPack.DefendantFinalOffer = 0
            End If
        Catch ex As Exception

        End Try

        ' AgreementReached is True only for "1"; a missing node or attribute leaves the value from
        ' Read.
        Dim xmlAgreementDetailsNode As XmlNode = xmlClaimDoc.SelectSingleNode("Data/" & pPackType & "/AgreementData/FinalAgreementDetails")
        Try
            If xmlAgreementDetailsNode.Attributes("AgreementReached").Value = "1" Then
                SettlementPack.AgreementReached = True
            Else
                SettlementPack.AgreementReached = False
            End If
        Catch ex As Exception

        End Try

        Dim xmlFinalAgreementDetailNode As XmlNode = xmlClaimDoc.SelectSingleNode("Data/" & pPackType & "/AgreementData/FinalAgreementDetails/AgreementDetails")

        Try
            Dim sAgreedNetAmount As String = xmlFinalAgreementDetailNode.Attributes("AgreedAmount").Value
            If Not Decimal.TryParse(sAgreedNetAmount, SettlementPack.AgreedNetAmount) Then
                SettlementPack.AgreedNetAmount = 0
            End If
        Catch ex As Exception

        End Try

        Dim sGrossAmount As String = ""
        Try
            sGrossAmount = xmlFinalAgreementDetailNode.Attributes("GrossAmount").Value
            Dim sAgreedGrossAmount As String = sGrossAmount
            If Not Decimal.TryParse(sAgreedGrossAmount, SettlementPack.AgreedGrossAmount) Then
                SettlementPack.AgreedGrossAmount = 0
            End If
        Catch ex As Exception
        End Try

        Dim sDateOfReply As String = ""
        ' DateOfReply is required; without the AgreementDetails node or this attribute the method
        ' throws before the case note is written.
        sDateOfReply = xmlFinalAgreementDetailNode.Attributes("DateOfReply").Value
        SettlementPack.DateOfAgreement = DateTime.ParseExact(sDateOfReply, "yyyy-MM-dd", CultureInfo.InvariantCulture)

        Dim sAdditionalComments As String = ""
        Try
            ' S2OfferComments is set only when the attribute exists; the text is also held for the
            ' case note before the loop below reuses the variable.
            sAdditionalComments = xmlFinalAgreementDetailNode.Attributes("Comments").Value
            SettlementPack.S2OfferComments = sAdditionalComments
        Catch ex As Exception
            sAdditionalComments = ""
        End Try

        Try
            Dim sInterimPaymentAmount As String = xmlFinalAgreementDetailNode.Attributes("InterimPaymentAmount").Value
            If Not Decimal.TryParse(sInterimPaymentAmount, SettlementPack.S2InterimPaymentAmount) Then
                SettlementPack.S2InterimPaymentAmount = 0
            End If
        Catch ex As Exception
        End Try

        ' The note quotes the raw GrossAmount text, which is empty if that attribute was missing,
        ' and is written before the loop overwrites sAdditionalComments with per-line comments.
        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " & pNoteType & ". Amount: " & sGrossAmount & Environment.NewLine & "Comments : " & sAdditionalComments & Environment.NewLine)

        Dim xmlDefendantResponseNodes As XmlNodeList = xmlClaimDoc.SelectNodes("Data/" & pPackType & "/LossesToDate/DefendantReplies/CurrentDefendantResponse")
        Dim totalInterest As Decimal = 0
        For Each xmlDefendantResponseNode As XmlNode In xmlDefendantResponseNodes

            Dim AmountInDispute As String = ""
            ' AmountInDispute is required for each final response, unlike the interim pack where
            ' it is optional.
            AmountInDispute = xmlDefendantResponseNode.Attributes("AmountInDispute").Value

            Try
                sAdditionalComments = xmlDefendantResponseNode.Attributes("Comments").Value
            Catch ex As Exception
                sAdditionalComments = ""
            End Try

            Dim sIsGrossAmountAgreed As String = ""
            Try
                sIsGrossAmountAgreed = xmlDefendantResponseNode.Attributes("IsGrossAmountAgreed").Value
            Catch ex As Exception
                sIsGrossAmountAgreed = ""
            End Try

            Dim sLossType As String = ""
            sLossType = xmlDefendantResponseNode.Attributes("LossType").Value

            Dim compToSet As String = ""

            Dim sPercContribNegDeductions As String = ""
            Try
                sPercContribNegDeductions = xmlDefendantResponseNode.Attributes("PercContribNegDeductions").Value
            Catch ex As Exception
                sPercContribNegDeductions = ""
            End Try

            Dim sValueOfferedAfterContrib As String = ""
            Try
                sValueOfferedAfterContrib = xmlDefendantResponseNode.Attributes("ValueOfferedAfterContrib").Value
            Catch ex As Exception
                sValueOfferedAfterContrib = ""
            End Try

            Dim sInterest As String = ""
            ' Interest is only read above the release 2 threshold; older versions keep it empty,
            ' which TryParse below turns into 0.
            If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then
                Try
                    sInterest = xmlDefendantResponseNode.Attributes("Interest").Value
                Catch ex As Exception
                    sInterest = ""
                End Try
            End If

            Dim sGrossValueOffered As String = ""

            Try
                sGrossValueOffered = xmlDefendantResponseNode.Attributes("GrossValueOffered").Value
            Catch ex As Exception
                sGrossValueOffered = ""
            End Try


            Dim oLossDetails As New LossDetails
            oLossDetails.added = True
            oLossDetails.Type = "O"
            oLossDetails.LossType = sLossType
            oLossDetails.EvidenceFilename = Nothing
            oLossDetails.Comments = sAdditionalComments

            If Not Decimal.TryParse(sGrossValueOffered, oLossDetails.GrossValue) Then
                oLossDetails.GrossValue = 0
            End If

            If Not Decimal.TryParse(sValueOfferedAfterContrib, oLossDetails.GrossValueAfterContrib) Then
                oLossDetails.GrossValueAfterContrib = 0
            End If

            If Not Decimal.TryParse(sInterest, oLossDetails.Interest) Then
                oLossDetails.Interest = 0
            End If

            ' The running total adds each line's GrossValueAfterContrib; for two lines of 100 and
            ' 250.50 it reaches 350.50, which is stored as LossesOfferedToDate.
            totalInterest = totalInterest + oLossDetails.GrossValueAfterContrib

            If Not Decimal.TryParse(sPercContribNegDeductions, oLossDetails.PercContribNegDeductions) Then
                oLossDetails.PercContribNegDeductions = 0
            End If

            If sIsGrossAmountAgreed = "1" Then
                oLossDetails.Agreed = True
            Else
                oLossDetails.Agreed = False
            End If


            If Not Decimal.TryParse(AmountInDispute, oLossDetails.AmountInDispute) Then
                oLossDetails.AmountInDispute = 0
            End If

            SettlementPack.S2Offer.Add(oLossDetails)

        Next

        SettlementPack.LossesOfferedToDate = totalInterest
        ' LossesOfferedToDate is assigned before Update so the saved row carries the total of all
        ' lines.
        SettlementPack.Update(gConn, pUser)

        ' The time limit is set after Update. If the timeout cannot be read, the stored time
        ' limit is kept.
        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, xmlClaimDoc)

    End Function

End Class
