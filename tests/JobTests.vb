' One test a job of the page, through the started site.
Public Class JobTests
    ''' <summary>
    ''' The pickers' text: day/month/year with a 12-hour clock.
    ''' </summary>
    Private Const Day As String = "10/12/2026 09:30:00 AM"

    <Fact>
    Public Sub OpeningTheForm_ShowsTheTabsAndTheAdmissionsDiagnoses()
        ' A new admission number for each test keeps the tests from seeing each other's rows.
        Dim ipNo As String = NewAdmission()
        ' The first diagnosis has no original code, so the page shows its icd_code. The second has
        ' one, and the page shows that instead of T80.2.
        Query("INSERT INTO ip_diagnosis (pt_no, ip_no, icd_code, icd_desc, icc_orgicdcode) VALUES ('P100', @p0, 'A41.9', 'Sepsis', NULL), ('P100', @p0, 'T80.2', 'Line infection', 'T80.21')", ipNo)
        Dim page As New PageClient(ipNo)
        Assert.Contains("href=""#tabForm""", page.Html)
        Assert.Contains("href=""#tabDetails""", page.Html)
        ' The textarea comes back with CRLF line ends. Replacing them lets the expected text use
        ' the platform's newline.
        Assert.Equal("Sepsis(A41.9) " & Environment.NewLine & "Line infection(T80.21)", page.Fields("txtDiagnosis").Replace(vbCrLf, Environment.NewLine))
    End Sub

    <Fact>
    Public Sub DetailRows_AreAddedEditedDeletedAndCleared()
        Dim page As New PageClient(NewAdmission())
        ' Each AddDetail is its own postback, so the rows appear in the order added.
        page.AddDetail("11/12/2026 08:00:00 AM", "12000")
        page.AddDetail("12/12/2026 08:00:00 AM", "15000")
        Assert.Equal({"12000", "15000"}, page.Column("RptClabsidetl", "hdnTLC"))
        ' Editing copies row 0 into the entry row. The next imgAdd writes it back in place rather
        ' than appending, so 12000 becomes 13000 and stays first.
        page.Click("RptClabsidetl", "imgEdit", 0)
        Assert.Equal("12000", page.Entry("RptClabsidetl", "txtTLC"))
        page.Entry("RptClabsidetl", "txtTLC") = "13000"
        page.Click("RptClabsidetl", "imgAdd")
        Assert.Equal({"13000", "15000"}, page.Column("RptClabsidetl", "hdnTLC"))
        ' Deleting an unsaved row drops it at once.
        page.Click("RptClabsidetl", "imgDelete", 1)
        Assert.Equal({"13000"}, page.Column("RptClabsidetl", "hdnTLC"))
        page.Entry("RptClabsidetl", "txtFever") = "39"
        ' Clearing empties only the entry row; the added row 13000 stays.
        page.Click("RptClabsidetl", "imgclear")
        Assert.Equal("", page.Entry("RptClabsidetl", "txtFever"))
    End Sub

    <Fact>
    Public Sub AntibioticRows_AreAddedEditedDeletedAndCleared()
        Dim page As New PageClient(NewAdmission())
        ' The two rows differ in stop date and day count, so the edit below can be checked against
        ' the second one.
        page.AddAntibiotic(Day, Day, "17/12/2026 09:30:00 AM", "7")
        page.AddAntibiotic(Day, Day, "12/12/2026 09:30:00 AM", "2")
        Assert.Equal({"7", "2"}, page.Column("RptAntibiotic", "hdnABnoofdays"))
        page.Click("RptAntibiotic", "imgEdit", 1)
        Assert.Equal("12/12/2026 09:30:00 AM", page.Entry("RptAntibiotic", "txtABstoppedon"))
        page.Entry("RptAntibiotic", "txtABnoofdays") = "3"
        page.Click("RptAntibiotic", "imgAdd")
        Assert.Equal({"7", "3"}, page.Column("RptAntibiotic", "hdnABnoofdays"))
        page.Click("RptAntibiotic", "imgDelete", 0)
        Assert.Equal({"3"}, page.Column("RptAntibiotic", "hdnABnoofdays"))
        page.Entry("RptAntibiotic", "txtABdate") = Day
        page.Click("RptAntibiotic", "imgclear")
        Assert.Equal("", page.Entry("RptAntibiotic", "txtABdate"))
    End Sub

    <Fact>
    Public Sub SavingANewForm_StoresItClearsTheFormAndAsksToPrint()
        Dim ipNo As String = NewAdmission()
        Dim page As New PageClient(ipNo)
        ' Device date and place are required for a save, as RuleTests shows.
        page.Fields("txtDeviceInsertdate") = Day
        page.Fields("txtDeviceInsertpalce") = "Right subclavian"
        page.Fields("txtcentrallinedays") = "5"
        page.AddDetail("11/12/2026 08:00:00 AM", "12000")
        ' A PM time checks that the 12-hour text is stored as 20:00.
        page.AddDetail("12/12/2026 08:00:00 PM", "15000")
        page.AddAntibiotic(Day, Day, "17/12/2026 09:30:00 AM", "7")
        page.Press("btnSave")
        Assert.Contains("Data saved", page.Html)
        ' The page writes ShowDialogforprint into the response after a save.
        Assert.Contains("ShowDialogforprint();", page.Html)
        Assert.Equal("", page.Fields("txtDeviceInsertpalce"))
        Assert.Empty(page.Column("RptClabsidetl", "hdnTLC"))
        ' Single fails if the save stored no form or more than one. The stored device date shows
        ' the picker text read as 09:30.
        Dim slno As Object = Query("SELECT cfn_slno FROM clabsi_form WHERE ip_no = @p0 AND cfc_deviceplace = 'Right subclavian' AND devicedate = '2026-12-10 09:30' AND cfn_centrallinedays = '5'", ipNo).Single()
        ' The rows are stored in the order they were added, since ids grow with each insert.
        Assert.Equal({"2026-12-11 08:00 12000", "2026-12-12 20:00 15000"}, Query("SELECT to_char(clabsidetldate, 'YYYY-MM-DD HH24:MI ') || tlc FROM clabsi_detail WHERE cfn_slno = @p0 ORDER BY id", slno))
        Assert.Equal({"7"}, Query("SELECT noofdays FROM clabsi_antibiotic WHERE cfn_slno = @p0 AND abstoppedon = '2026-12-17 09:30'", slno))
    End Sub

    <Fact>
    Public Sub ViewPrevious_ListsTheAdmissionsForms()
        Dim ipNo As String = NewAdmission()
        ' SeedForm writes straight to the database, so the page sees these forms only when it
        ' loads the list.
        Dim first As Integer = SeedForm(ipNo, "Left jugular")
        Dim second As Integer = SeedForm(ipNo, "Right femoral")
        Dim page As New PageClient(ipNo)
        page.Press("btnviewprev")
        ' The list runs in form-number order, and each row carries its form number in hidReqNo.
        Assert.Equal({first.ToString(), second.ToString()}, page.Column("RptClabsi", "hidReqNo"))
        Assert.Contains("Left jugular", page.Html)
        Assert.Contains("Right femoral", page.Html)
        Assert.Equal(2, page.Names("RptClabsi", "imgView").Count)
        ' The device date appears in the same day/month/year 12-hour text that DateText produces.
        Assert.Contains("10/12/2026 09:30:00", page.Html)
    End Sub

    <Fact>
    Public Sub OpeningAnEarlierForm_FillsItAndSaveUpdatesIt()
        Dim ipNo As String = NewAdmission()
        ' The form has detail rows 100 and 200 and one antibiotic row of 7 days.
        Dim slno As Integer = SeedForm(ipNo, "Left jugular", "100", "200")
        Dim page As New PageClient(ipNo)
        page.OpenForm()
        ' "E" in hdnedit sends the save down the update path.
        Assert.Equal("E", page.Fields("hdnedit"))
        Assert.Equal(Day, page.Fields("txtDeviceInsertdate"))
        Assert.Equal("Left jugular", page.Fields("txtDeviceInsertpalce"))
        Assert.Equal({"100", "200"}, page.Column("RptClabsidetl", "hdnTLC"))
        Assert.Equal({"7"}, page.Column("RptAntibiotic", "hdnABnoofdays"))
        ' Row 0 goes from 100 to 150 as an edit, and row 1 (200) is marked removed. Then 300 is
        ' added as a new row. The save updates, deletes and inserts, leaving 150 and 300 in id
        ' order.
        page.Click("RptClabsidetl", "imgEdit", 0)
        page.Entry("RptClabsidetl", "txtTLC") = "150"
        page.Click("RptClabsidetl", "imgAdd")
        page.Click("RptClabsidetl", "imgDelete", 1)
        page.AddDetail("13/12/2026 08:00:00 AM", "300")
        page.Fields("txtDeviceInsertpalce") = "Right jugular"
        page.Press("btnSave")
        Assert.Contains("Data saved", page.Html)
        ' There is still one form, so the save updated it rather than inserting a second.
        Assert.Equal({"Right jugular"}, Query("SELECT cfc_deviceplace FROM clabsi_form WHERE ip_no = @p0", ipNo))
        Assert.Equal({"150", "300"}, Query("SELECT tlc FROM clabsi_detail WHERE cfn_slno = @p0 ORDER BY id", slno))
        Assert.Equal({"7"}, Query("SELECT noofdays FROM clabsi_antibiotic WHERE cfn_slno = @p0", slno))
        ' After a new form is seeded, an unsaved row 999 is added. Opening the second form, which
        ' has no detail rows, must show an empty list, so the unsaved row does not carry over.
        SeedForm(ipNo, "Right femoral")
        page.AddDetail(Day, "999")
        page.OpenForm(1)
        Assert.Empty(page.Column("RptClabsidetl", "hdnTLC"))
    End Sub

    <Fact>
    Public Sub BackAndNewForm_GiveAnEmptyForm()
        Dim ipNo As String = NewAdmission()
        Dim opened As Integer = SeedForm(ipNo, "Left jugular", "100")
        Dim page As New PageClient(ipNo)
        page.OpenForm()
        ' Closing the list from an opened form goes back to the tabs with a blank form.
        page.Press("btnviewprev")
        page.Press("btnclose")
        Assert.Empty(page.Names("RptClabsi", "imgView"))
        Assert.Contains("id=""tabs""", page.Html)
        Assert.Equal("", page.Fields("txtDeviceInsertpalce"))
        page.Fields("txtDeviceInsertdate") = Day
        page.Fields("txtDeviceInsertpalce") = "Right femoral"
        ' Saving after going back inserts a new form. The opened form and its row 100 stay
        ' untouched.
        page.Press("btnSave")
        Assert.Equal({"Left jugular", "Right femoral"}, Query("SELECT cfc_deviceplace FROM clabsi_form WHERE ip_no = @p0 ORDER BY cfn_slno", ipNo))
        Assert.Equal({"100"}, Query("SELECT tlc FROM clabsi_detail WHERE cfn_slno = @p0", opened))
        page.OpenForm()
        Assert.Equal("E", page.Fields("hdnedit"))
        ' btnshow turns an opened form back into a blank new one in mode "S".
        page.Press("btnshow")
        Assert.Equal("S", page.Fields("hdnedit"))
        Assert.Equal("", page.Fields("txtDeviceInsertpalce"))
        Assert.Empty(page.Column("RptClabsidetl", "hdnTLC"))
    End Sub

    <Fact>
    Public Sub DeletingAnEarlierForm_TakesItOffTheList()
        Dim ipNo As String = NewAdmission()
        Dim kept As Integer = SeedForm(ipNo, "Left jugular", "100")
        Dim deleted As Integer = SeedForm(ipNo, "Right femoral", "200")
        Dim page As New PageClient(ipNo)
        page.Press("btnviewprev")
        ' Sets the hidden number as the page's DeletePrevious script does before it clicks
        ' btnDelete.
        page.Fields("hidclabsislno") = deleted.ToString()
        page.Press("btnDelete")
        Assert.Contains("Data Deleted", page.Html)
        Assert.Equal({kept.ToString()}, page.Column("RptClabsi", "hidReqNo"))
        ' Only the kept form remains, and the deleted form's detail rows are gone with it.
        Assert.Equal({CObj(kept)}, Query("SELECT cfn_slno FROM clabsi_form WHERE ip_no = @p0", ipNo))
        Assert.Empty(Query("SELECT id FROM clabsi_detail WHERE cfn_slno = @p0", deleted))
    End Sub

    <Fact>
    Public Sub ThePageDefinesTheClientFunctionsTheServerCalls()
        Dim ipNo As String = NewAdmission()
        SeedForm(ipNo, "Left jugular")
        Dim page As New PageClient(ipNo)
        page.Press("btnviewprev")
        ' The server's registered scripts call these functions, so the page's markup must define
        ' each one.
        For Each name As String In {"CheckOther", "Setwindow", "SetPagination", "SetDatepicker", "ShowError", "ShowDialogforprint", "numOnly"}
            Assert.Contains("function " & name & "(", page.Html)
        Next
        ' The delete link is wired through DeletePrevious, which fills hidclabsislno and clicks
        ' the hidden btnDelete.
        Assert.Contains("onclick=""DeletePrevious(this);""", page.Html)
        Assert.Contains("$('#hidclabsislno').val(slno);", page.Html)
        Assert.Contains("$('#btnDelete').click();", page.Html)
        Assert.Contains("$(document).on('click', '#btnPrint'", page.Html)
    End Sub

    <Fact>
    Public Sub AFailureWhileLoading_IsWrittenToTheLog()
        Dim log As String = IO.Path.Combine(Site, "App_Data", "ErrorLog.txt")
        ' Only text written after the current length is checked, so older entries cannot satisfy
        ' the test.
        Dim before As Long = If(IO.File.Exists(log), New IO.FileInfo(log).Length, 0)
        ' Renaming the table makes the diagnosis load fail. The Finally puts it back even when the
        ' page load throws, so later tests find the table.
        Query("ALTER TABLE ip_diagnosis RENAME TO ip_diagnosis_away")
        Try
            ' PageClient asserts status 200, so the page must catch the failure and still render.
            Dim page As New PageClient(NewAdmission())
        Finally
            Query("ALTER TABLE ip_diagnosis_away RENAME TO ip_diagnosis")
        End Try
        Using reader As New IO.StreamReader(log)
            reader.BaseStream.Seek(before, IO.SeekOrigin.Begin)
            ' The page logs under the method name LoadDiagnosis.
            Assert.Contains("Method : LoadDiagnosis , Exception: ", reader.ReadToEnd())
        End Using
    End Sub
End Class
