Imports Cylaza.Sysatro.CAS.Core
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Domain

    ' The CLABSI forms of an admission, with their detail and antibiotic rows.
    Public Class NSClabseFormBLL

        ''' <summary>
        ''' The PostgreSQL to_char pattern writes day/month/year with a 12-hour clock, for example
        ''' 21:30 as 09:30:00 PM. This matches the .NET format "dd/MM/yyyy hh:mm:ss tt" that
        ''' RuleTests round-trips, so loaded text can be shown and read back. The single quotes are
        ''' part of the constant because it is spliced into the SQL text.
        ''' </summary>
        Private Const DateText As String = "'DD/MM/YYYY HH12:MI:SS AM'"
        ' Loaded rows are saved, not removed, not edited, and numbered by position.
        Private Const RowState As String = "1 AS saved, 0 AS removed, 0 AS edited, count(*) OVER () AS count, row_number() OVER (ORDER BY id) AS itemslno"

        ' The admission's forms, or only form slno where it is given.
        Public Function LoadCLABSEFormDetails(ByVal ptNo As String, ByVal ipNo As String, Optional ByVal slno As String = "") As DataTable
            Dim sql As String = "SELECT cfn_slno, cfc_diagnosis, devicedate, cfc_deviceplace, cfn_centrallinedays, eventdate, cfc_patienthistory FROM clabsi_form WHERE pt_no = @p0 AND ip_no = @p1"
            ' An empty slno lists all of the admission's forms in cfn_slno order. Any other text
            ' goes through CInt, so non-numeric text throws. The form must also belong to the
            ' given patient and admission, or no row comes back.
            If slno <> "" Then
                Return Fill(sql & " AND cfn_slno = @p2", ptNo, ipNo, CInt(slno))
            End If
            Return Fill(sql & " ORDER BY cfn_slno", ptNo, ipNo)
        End Function

        ''' <summary>
        ''' Ordering by id makes itemslno 1, 2, 3 follow the same order in which SaveRows later
        ''' reads the ids back. For example, three loaded rows get itemslno 1 to 3 and count 3.
        ''' </summary>
        Public Function LoadClabsiDetails(ByVal cfnSlno As String) As DataTable
            Return Fill("SELECT to_char(clabsidetldate, " & DateText & ") AS clabsidetldate, tlc, fever, specimen, culturereport, " & RowState & " FROM clabsi_detail WHERE cfn_slno = @p0 ORDER BY id", CInt(cfnSlno))
        End Function

        Public Function LoadAntibioticDetails(ByVal cfnSlno As String) As DataTable
            ' Each of the three dates is formatted with DateText, so the page receives picker text
            ' rather than Date values.
            Return Fill("SELECT to_char(abdate, " & DateText & ") AS abdate, to_char(abstartedon, " & DateText & ") AS abstartedon, to_char(abstoppedon, " & DateText & ") AS abstoppedon, noofdays, " & RowState & " FROM clabsi_antibiotic WHERE cfn_slno = @p0 ORDER BY id", CInt(cfnSlno))
        End Function

        ' Mode "S" stores a new form, "E" updates form CFNSLNO; its rows in one transaction.
        Public Function SaveCLABSEFormDetails(ByVal form As NSClabseFormDto, ByVal details As List(Of NSClabseFormDto), ByVal antibiotics As List(Of NSClabseFormDto), ByVal mode As String) As Boolean
            ' Any exception, including one from a row statement, is logged and returned as False.
            ' The Using then disposes the uncommitted transaction, so neither the form nor any of
            ' its rows is kept.
            Try
                Using connection As NpgsqlConnection = Open(), transaction As NpgsqlTransaction = connection.BeginTransaction()
                    Dim slno As Integer
                    ' The order of these six values fixes @p0 to @p5 in the INSERT. In the UPDATE,
                    ' the form number is put in front, which shifts them to @p1 to @p6.
                    Dim values() As Object = {form.Diagnosis, form.DeviceInsertionDate, form.DeviceInsertionPlace, form.noofdays, form.Dateofevent, form.HistoryofPatient}
                    ' Any mode other than "E", such as "S" or blank, inserts a new form.
                    If mode = "E" Then
                        slno = CInt(form.CFNSLNO)
                        Execute(connection, "UPDATE clabsi_form SET (cfc_diagnosis, devicedate, cfc_deviceplace, cfn_centrallinedays, eventdate, cfc_patienthistory) = (@p1, @p2, @p3, @p4, @p5, @p6) WHERE cfn_slno = @p0", {CObj(slno)}.Concat(values).ToArray())
                    Else
                        ' The number from RETURNING becomes the form number of every row saved
                        ' below.
                        slno = CInt(Execute(connection, "INSERT INTO clabsi_form (cfc_diagnosis, devicedate, cfc_deviceplace, cfn_centrallinedays, eventdate, cfc_patienthistory, pt_no, ip_no, do_code) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8) RETURNING cfn_slno", values.Concat({form.PT_NO, form.IP_NO, form.DoCode}).ToArray()))
                    End If
                    ' Every statement runs on the connection that began the transaction, so
                    ' PostgreSQL keeps them all inside it. For a new form, no row is saved yet, so
                    ' every row not removed becomes an insert.
                    SaveRows(connection, "clabsi_detail", "clabsidetldate, tlc, fever, specimen, culturereport", slno, details, Function(row) {row.ClabsiDate, row.TLC, row.Fever, row.Specimen, row.CulutreReport})
                    SaveRows(connection, "clabsi_antibiotic", "abdate, abstartedon, abstoppedon, noofdays", slno, antibiotics, Function(row) {row.AHDate, row.AHStartedon, row.AHStoppedon, row.noofdays})
                    ' Committing only after both row lists have gone through means a failure in
                    ' the antibiotic rows also undoes the form and detail changes.
                    transaction.Commit()
                End Using
                Return True
            Catch ex As Exception
                ' The text "Method : <name> , Exception: " is what the log test searches for.
                Call New GenFunction().AddToLogFile("Method : SaveCLABSEFormDetails , Exception: " & ex.Message, ex)
                Return False
            End Try
        End Function

        ' A saved row is the SerialNo-th row that the form's last load returned: removed, it is
        ' taken out; edited, it is updated. A row not saved and not removed is added.
        Private Sub SaveRows(ByVal connection As NpgsqlConnection, ByVal table As String, ByVal columns As String, ByVal slno As Integer, ByVal rows As List(Of NSClabseFormDto), ByVal values As Func(Of NSClabseFormDto, Object()))
            ' The ids are read once, before any change, in the same id order used by the loads.
            ' For example, with stored ids 41 and 57, SerialNo "2" maps to 57, even after row 1 is
            ' deleted further down the loop.
            Dim ids As DataTable = Fill(connection, "SELECT id FROM " & table & " WHERE cfn_slno = @p0 ORDER BY id", slno)
            ' For the four antibiotic columns, this yields "@p1, @p2, @p3, @p4", leaving @p0 for
            ' the row id or the form number.
            Dim parameters As String = String.Join(", ", Enumerable.Range(1, columns.Split(","c).Length).Select(Function(i) "@p" & i))
            For Each row As NSClabseFormDto In rows
                ' A saved row that is neither removed nor edited is left as it is.
                If row.IsSaved Then
                    ' A SerialNo of 0, or one past the number of stored rows, throws here and
                    ' rolls back the whole save.
                    Dim id As Object = ids.Rows(CInt(row.SerialNo) - 1)("id")
                    If row.IsRemoved Then
                        Execute(connection, "DELETE FROM " & table & " WHERE id = @p0", id)
                    ElseIf row.IsEdited Then
                        ' The array from values(row) must list the columns in the same order as
                        ' the columns text.
                        Execute(connection, "UPDATE " & table & " SET (" & columns & ") = (" & parameters & ") WHERE id = @p0", {id}.Concat(values(row)).ToArray())
                    End If
                ElseIf Not row.IsRemoved Then
                    Execute(connection, "INSERT INTO " & table & " (cfn_slno, " & columns & ") VALUES (@p0, " & parameters & ")", {CObj(slno)}.Concat(values(row)).ToArray())
                End If
            Next
        End Sub

        ' The form leaves every list, its rows with it.
        Public Function DeleteCabsiEntry(ByVal slno As String) As Boolean
            Try
                Using connection As NpgsqlConnection = Open()
                    ' Returns True only when a form row was actually deleted, so an unknown number
                    ' gives False. Non-numeric text throws in CInt and is logged below.
                    Return Command(connection, "DELETE FROM clabsi_form WHERE cfn_slno = @p0", CInt(slno)).ExecuteNonQuery() > 0
                End Using
            Catch ex As Exception
                Call New GenFunction().AddToLogFile("Method : DeleteCabsiEntry , Exception: " & ex.Message, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
