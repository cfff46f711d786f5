Imports Cylaza.Sysatro.CAS.Core

' The rules that the jobs rest on: warnings, row states in edit mode, the date text.
Public Class RuleTests
    ''' <summary>
    ''' Same picker text as in JobTests.
    ''' </summary>
    Private Const Day As String = "10/12/2026 09:30:00 AM"

    <Fact>
    Public Sub Save_WithoutDeviceDateOrPlace_WarnsAndStoresNothing()
        Dim ipNo As String = NewAdmission()
        Dim page As New PageClient(ipNo)
        page.Fields("txtDeviceInsertpalce") = "Right subclavian"
        ' With no device date, the save warns and stores nothing.
        page.Press("btnSave")
        Assert.Contains("ShowError('Warning','Please Select Date of device insertion');", page.Html)
        page.Fields("txtDeviceInsertdate") = Day
        page.Fields("txtDeviceInsertpalce") = ""
        page.Press("btnSave")
        ' The double space is part of the page's message text.
        Assert.Contains("ShowError('Warning','Please enter place of  device insertion');", page.Html)
        ' Neither refused save stored a form.
        Assert.Empty(Query("SELECT cfn_slno FROM clabsi_form WHERE ip_no = @p0", ipNo))
    End Sub

    <Fact>
    Public Sub EntryRows_WithoutDateOrStartedAfterStopped_WarnAndAddNothing()
        Dim page As New PageClient(NewAdmission())
        ' A blank detail date is refused, and the row list stays empty.
        page.AddDetail("", "12000")
        Assert.Contains("ShowError('Warning','Insertion date cannot be blank ');", page.Html)
        Assert.Empty(page.Column("RptClabsidetl", "hdnTLC"))
        page.AddAntibiotic("", Day, Day, "1")
        Assert.Contains("ShowError('Warning','Antibiotic insertion date cannot be blank ');", page.Html)
        ' A start after the stop is refused, just like a blank antibiotic date.
        page.AddAntibiotic(Day, "13/12/2026 09:30:00 AM", "11/12/2026 09:30:00 AM", "1")
        Assert.Contains("ShowError('Warning','Start date cannot be greater than stop date ');", page.Html)
        Assert.Empty(page.Column("RptAntibiotic", "hdnABnoofdays"))
    End Sub

    ' A deleted saved row stays, hidden, in its place until the save takes it out; a deleted
    ' unsaved row is dropped at once.
    <Fact>
    Public Sub DeleteRow_InEditMode_MarksSavedRowsRemovedAndDropsUnsavedRows()
        Dim ipNo As String = NewAdmission()
        Dim slno As Integer = SeedForm(ipNo, "Left jugular", "100")
        Dim page As New PageClient(ipNo)
        page.OpenForm()
        page.AddDetail(Day, "200")
        ' Row 1 (200) was never saved, so it disappears. Row 0 (100) came from the load.
        page.Click("RptClabsidetl", "imgDelete", 1)
        Assert.Equal({"100"}, page.Column("RptClabsidetl", "hdnTLC"))
        ' The saved row is hidden but still posted, marked removed.
        page.Click("RptClabsidetl", "imgDelete", 0)
        Assert.Empty(page.Column("RptClabsidetl", "hdnTLC"))
        page.AddDetail(Day, "300")
        ' The new row's hdnItemId is 2 because the hidden removed row still holds position 1.
        Assert.Equal({"2"}, page.Column("RptClabsidetl", "hdnItemId"))
        page.Press("btnSave")
        ' The save deletes row 100 and inserts row 300.
        Assert.Equal({"300"}, Query("SELECT tlc FROM clabsi_detail WHERE cfn_slno = @p0", slno))
    End Sub

    ' A dropped unsaved row renumbers the rows below it by position, so that they can still be edited.
    <Fact>
    Public Sub DeleteRow_OfAnUnsavedRow_LeavesTheRowsBelowItEditable()
        Dim page As New PageClient(NewAdmission())
        For Each tlc As String In {"100", "200", "300"}
            page.AddDetail(Day, tlc)
        Next
        ' With rows 100, 200 and 300, dropping 200 moves 300 to position 2. Edit index 1 then
        ' reaches 300 and changes it to 333.
        page.Click("RptClabsidetl", "imgDelete", 1)
        page.Click("RptClabsidetl", "imgEdit", 1)
        page.Entry("RptClabsidetl", "txtTLC") = "333"
        page.Click("RptClabsidetl", "imgAdd")
        Assert.Equal({"100", "333"}, page.Column("RptClabsidetl", "hdnTLC"))
        For Each days As String In {"1", "2", "3"}
            page.AddAntibiotic(Day, Day, Day, days)
        Next
        ' The same renumbering applies to antibiotic rows: day counts 1, 2, 3 become 1, 9.
        page.Click("RptAntibiotic", "imgDelete", 1)
        page.Click("RptAntibiotic", "imgEdit", 1)
        page.Entry("RptAntibiotic", "txtABnoofdays") = "9"
        page.Click("RptAntibiotic", "imgAdd")
        Assert.Equal({"1", "9"}, page.Column("RptAntibiotic", "hdnABnoofdays"))
    End Sub

    <Fact>
    Public Sub DateText_RoundTripsInTheFormatOfThePickers()
        ' The .NET format that matches the database's DateText pattern.
        Const format As String = "dd/MM/yyyy hh:mm:ss tt"
        Dim gen As New GenFunction
        Dim value As Date
        ' The PM text reads as 21:30 and formats back to the same text.
        Assert.True(gen.ConvertToDate("15/12/2026 09:30:00 PM", value, format))
        Assert.Equal(New Date(2026, 12, 15, 21, 30, 0), value)
        Assert.Equal("15/12/2026 09:30:00 PM", gen.GetDateString(value, format))
        ' Blank text and text in any other layout fail, because the parse is exact.
        Assert.False(gen.ConvertToDate("", value, format))
        Assert.False(gen.ConvertToDate("2026-12-15 21:30", value, format))
    End Sub
End Class
