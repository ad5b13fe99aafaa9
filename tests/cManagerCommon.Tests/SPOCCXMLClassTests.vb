Imports System.Xml.Linq
Imports cManagerCommon
Imports SOLMELIN

Public Class SPOCCXMLClassTests

    <Fact>
    Public Sub CreateSubmissionXML_WritesScheduleAndOneOutcomePerLAAOutcome()
        ' The padded surname is expected trimmed; MAAT_ID and PA_NUMBER are empty strings, not
        ' Nothing.
        Dim lOutcome As New LAASubmission.LAAOutcome With {
            .MATTER_TYPE = "INVC", .CLIENT_SURNAME = " Smith ", .CLIENT_FORENAME = "Ann", .UFN = "010124/001",
            .PROFIT_COST = "245.50", .DSCC_NUMBER = "240100123A", .MAAT_ID = "", .PA_NUMBER = "", .POLICE_STATION = "PS001"}
        Dim lSubmission As New LAASubmission With {.Account = "1A234B", .SubmissionPeriod = "JAN-2024", .AreaOfLaw = "CRIME LOWER", .ScheduleNumber = "1A234B/2024/01"}
        lSubmission.LAAOutcomes.Add(lOutcome)

        Dim lXml As XDocument = XDocument.Parse(New SPOCCXMLClass().CreateSubmissionXML(lSubmission))

        ' Every element lives in this namespace, so a lookup without ns returns Nothing.
        Dim ns As XNamespace = "http://www.legalservices.gov.uk/sms/ActivityManagement/XMLSchema/"
        Assert.Equal("1A234B", lXml.Root.Element(ns + "office").Attribute("account").Value)
        Dim lSchedule As XElement = lXml.Root.Element(ns + "office").Element(ns + "schedule")
        Assert.Equal("JAN-2024", lSchedule.Attribute("submissionPeriod").Value)
        Assert.Equal("1A234B/2024/01", lSchedule.Attribute("scheduleNum").Value)
        Dim lOutcomes = lSchedule.Elements(ns + "outcome").ToList
        Assert.Single(lOutcomes)
        Assert.Equal("INVC", lOutcomes(0).Attribute("matterType").Value)
        ' Keyed by each item's name attribute; ToDictionary throws on a repeated name, so this
        ' also checks each name appears once.
        Dim lItems = lOutcomes(0).Elements(ns + "outcomeItem").ToDictionary(Function(e) e.Attribute("name").Value, Function(e) e.Value)
        Assert.Equal("Smith", lItems("CLIENT_SURNAME"))
        Assert.Equal("245.50", lItems("PROFIT_COST"))
        Assert.Equal("PS001", lItems("POLICE_STATION"))
        ' TRAVEL_COSTS is never set on the outcome, yet an empty item for it is written: unset
        ' fields still appear.
        Assert.Equal("", lItems("TRAVEL_COSTS"))
    End Sub

End Class
