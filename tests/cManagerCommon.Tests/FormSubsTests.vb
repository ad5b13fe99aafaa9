Imports cManagerCommon

Public Class FormSubsTests

    <Fact>
    Public Sub AddWorkingDays_SkipsWeekendsAndBankHolidays()
        ' gBankHolidays is a shared global; the Finally resets it so later tests see no holidays.
        cManagerSettings.gBankHolidays = New List(Of Date) From {New Date(2024, 5, 27)}
        Try
            ' Friday 24 May 2024 + 2 working days: the weekend and the bank holiday Monday are skipped.
            Assert.Equal(New Date(2024, 5, 29, 9, 30, 0), FormSubs.AddWorkingDays(New Date(2024, 5, 24, 9, 30, 0), 2))
            ' Mid-week without holidays: Tuesday + 3 = Friday.
            Assert.Equal(New Date(2024, 6, 7), FormSubs.AddWorkingDays(New Date(2024, 6, 4), 3))
        Finally
            cManagerSettings.gBankHolidays = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The first run of digits wins, so "/3" is ignored; with no digits, or empty input, the result
    ''' is -1.
    ''' </summary>
    <Theory>
    <InlineData("10452/3", 10452)>
    <InlineData("Smith 10452", 10452)>
    <InlineData("Office/office", -1)>
    <InlineData("", -1)>
    Public Sub ExtractCaseIDfromXeroRef_TakesTheFirstNumberOrMinusOne(pReference As String, pExpected As Integer)
        Assert.Equal(pExpected, FormSubs.ExtractCaseIDfromXeroRef(pReference))
    End Sub

    ''' <summary>
    ''' Spaces around the title are ignored, and Nothing gives False rather than an error.
    ''' </summary>
    <Theory>
    <InlineData("Ltd", True)>
    <InlineData(" plc ", True)>
    <InlineData("Mr", False)>
    <InlineData(Nothing, False)>
    Public Sub IsCorporate_TellsBusinessTitlesFromPersonalOnes(pTitle As String, pExpected As Boolean)
        Assert.Equal(pExpected, FormSubs.IsCorporate(pTitle))
    End Sub

End Class
