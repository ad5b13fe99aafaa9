Imports System.IO
Imports System.Xml

Public Class SPOCCXMLClass

    Dim thisLAASubmission As SOLMELIN.LAASubmission = New SOLMELIN.LAASubmission
    Dim writer As XmlTextWriter
    Dim thisRMRXMLUtils As NorteVo.XMLUtils = New NorteVo.XMLUtils

    '//**************************************************************************************************************************
    Public Function CreateSubmissionXML(pLAASubmission As SOLMELIN.LAASubmission) As String

        thisLAASubmission = pLAASubmission
        Dim lMemStream As New MemoryStream

        writer = New XmlTextWriter(lMemStream, System.Text.Encoding.UTF8)
        '//**************************************************************************************************************************
        'Root, same as saying <document>
        writer.WriteStartDocument()
        writer.WriteComment("Submission XML generated for " & cManagerSettings.gCompanyName & " by user " & cManagerSettings.gUser.ID & " on " & Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString)
        writer.WriteComment(cManagerSettings.gAppName & "  v" & cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor & " http://www.vendor.example")

        'Child, <element attributename = "SomeValue"
        writer.WriteStartElement("submission")
        writer.WriteAttributeString("xsi:schemaLocation", "http://www.legalservices.gov.uk/sms/ActivityManagement/XMLSchema/ LSCSMSBulkLoadSchemaV5.xsd")
        writer.WriteAttributeString("xmlns", "http://www.legalservices.gov.uk/sms/ActivityManagement/XMLSchema/")
        writer.WriteAttributeString("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")

        '//**************************************************************************************************************************
        'Element, <element>string value</element>
        writer.WriteStartElement("office")
        writer.WriteAttributeString("account", thisLAASubmission.Account)

        writer.WriteStartElement("schedule")
        writer.WriteAttributeString("submissionPeriod", thisLAASubmission.SubmissionPeriod)
        writer.WriteAttributeString("areaOfLaw", thisLAASubmission.AreaOfLaw)
        writer.WriteAttributeString("scheduleNum", thisLAASubmission.ScheduleNumber)

        For Each lLAAOutcome In thisLAASubmission.LAAOutcomes
            WriteOutcomeXMLNode(lLAAOutcome)
        Next

        'End schedule
        writer.WriteEndElement()
        'End office
        writer.WriteEndElement()
        'End Submission 
        writer.WriteEndElement()
        'End document
        writer.WriteEndDocument()
        '// Flush write method.
        writer.Flush()
        Dim lreader As System.IO.StreamReader = New StreamReader(lMemStream)
        lMemStream.Seek(0, System.IO.SeekOrigin.Begin)

        Dim lSubmissionXML = lreader.ReadToEnd
        writer.Close()

        Return lSubmissionXML

    End Function
    '//**************************************************************************************************************************
    Private Sub WriteOutcomeXMLNode(pLAAOutcome As SOLMELIN.LAASubmission.LAAOutcome)

        Try

            writer.WriteStartElement("outcome")

            writer.WriteAttributeString("matterType", pLAAOutcome.MATTER_TYPE)
            WriteOutcomeItemXMLNode("CLIENT_SURNAME", pLAAOutcome.CLIENT_SURNAME.Trim)
            WriteOutcomeItemXMLNode("CLIENT_FORENAME", pLAAOutcome.CLIENT_FORENAME.Trim)
            WriteOutcomeItemXMLNode("GENDER", pLAAOutcome.GENDER)
            WriteOutcomeItemXMLNode("ETHNICITY", pLAAOutcome.ETHNICITY)
            WriteOutcomeItemXMLNode("DISABILITY", pLAAOutcome.DISABILITY)
            WriteOutcomeItemXMLNode("UFN", pLAAOutcome.UFN.Trim)
            WriteOutcomeItemXMLNode("OUTCOME_CODE", pLAAOutcome.OUTCOME_CODE)
            WriteOutcomeItemXMLNode("CRIME_MATTER_TYPE", pLAAOutcome.CRIME_MATTER_TYPE)
            WriteOutcomeItemXMLNode("PROFIT_COST", pLAAOutcome.PROFIT_COST)
            WriteOutcomeItemXMLNode("VAT_INDICATOR", pLAAOutcome.VAT_INDICATOR)
            WriteOutcomeItemXMLNode("DISBURSEMENTS_AMOUNT", pLAAOutcome.DISBURSEMENTS_AMOUNT)
            WriteOutcomeItemXMLNode("DISBURSEMENTS_VAT", pLAAOutcome.DISBURSEMENTS_VAT)
            WriteOutcomeItemXMLNode("TRAVEL_COSTS", pLAAOutcome.TRAVEL_COSTS)
            WriteOutcomeItemXMLNode("TRAVEL_WAITING_COSTS", pLAAOutcome.TRAVEL_WAITING_COSTS)
            WriteOutcomeItemXMLNode("WORK_CONCLUDED_DATE", pLAAOutcome.WORK_CONCLUDED_DATE)
            WriteOutcomeItemXMLNode("NO_OF_SUSPECTS", pLAAOutcome.NO_OF_SUSPECTS)
            WriteOutcomeItemXMLNode("NO_OF_POLICE_STATION", pLAAOutcome.NO_OF_POLICE_STATIONS)
            WriteOutcomeItemXMLNode("POLICE_STATION", pLAAOutcome.POLICE_STATION)
            WriteOutcomeItemXMLNode("DUTY_SOLICITOR", pLAAOutcome.DUTY_SOLICITOR)
            WriteOutcomeItemXMLNode("YOUTH_COURT", pLAAOutcome.YOUTH_COURT)
            WriteOutcomeItemXMLNode("SCHEME_ID", pLAAOutcome.SCHEME_ID)
            WriteOutcomeItemXMLNode("DSCC_NUMBER", pLAAOutcome.DSCC_NUMBER.Trim())
            WriteOutcomeItemXMLNode("MAAT_ID", pLAAOutcome.MAAT_ID.Trim())
            WriteOutcomeItemXMLNode("PA_NUMBER", pLAAOutcome.PA_NUMBER.Trim())
            WriteOutcomeItemXMLNode("REP_ORDER_DATE", pLAAOutcome.REP_ORDER_DATE)
            WriteOutcomeItemXMLNode("STANDARD_FEE_CAT", pLAAOutcome.STANDARD_FEE_CAT)

            writer.WriteEndElement()
        Catch ex As Exception
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, pLAAOutcome.UFN & " " & pLAAOutcome.DSCC_NUMBER, cManagerSettings.gDebug, True, cManagerSettings.gUser.ID, cManagerSettings.gAppName,
                                                            cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName & " " & cManagerSettings.gUserName, Nothing,
                                                            cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL,
                                                            cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
        End Try

    End Sub
    '//**************************************************************************************************************************
    Private Sub WriteOutcomeItemXMLNode(ByVal pName As String, pValue As String)
        writer.WriteStartElement("outcomeItem")

        writer.WriteAttributeString("name", pName)
        writer.WriteString(System.Text.Encoding.UTF8.GetString(thisRMRXMLUtils.StringToByteArray(pValue)))

        writer.WriteEndElement()
    End Sub

    Public Sub New()
    End Sub

End Class
