Imports System.Net
Imports System.Net.Http
Imports Npgsql

' Drives the started site as a browser does with full postbacks: it keeps the session cookie and
' posts the form back with all its fields, the hidden ones included.
Public Class PageClient
    ''' <summary>
    ''' The site must already be running at this address before the tests start.
    ''' </summary>
    Public Const Address As String = "http://127.0.0.1:8090/NS/NSCLABSEntryForm.aspx"
    ''' <summary>
    ''' The cookie container keeps the session cookie, so every post of one PageClient lands in the
    ''' same session.
    ''' </summary>
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Private ReadOnly _url As String
    Public Html As String
    Public ReadOnly Fields As New Dictionary(Of String, String)

    Public Sub New(ByVal ipNo As String)
        ' The tests seed their rows with patient P100 to match this query string.
        _url = Address & "?Pt_No=P100&IpNo=" & ipNo & "&DoCode=D7"
        Read(_client.GetAsync(_url).Result)
    End Sub

    Private Sub Read(ByVal response As HttpResponseMessage)
        ' Any answer other than 200 fails the test here, including on the first GET.
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Html = response.Content.ReadAsStringAsync().Result
        ' Fields is rebuilt from each response, so the next post carries exactly what the page
        ' last rendered, plus any values a test sets.
        Fields.Clear()
        For Each input As Match In Regex.Matches(Html, "<input ([^>]*)>")
            Dim type As String = Attribute(input, "type")
            ' Button and image inputs are left out because a browser posts them only when clicked.
            ' Press and Click add them.
            If type <> "button" AndAlso type <> "image" Then Fields(Attribute(input, "name")) = Attribute(input, "value")
        Next
        ' Singleline lets a textarea's text span lines. Its content is HTML-decoded, just as input
        ' values are.
        For Each area As Match In Regex.Matches(Html, "<textarea name=""([^""]+)""[^>]*>(.*?)</textarea>", RegexOptions.Singleline)
            Fields(area.Groups(1).Value) = WebUtility.HtmlDecode(area.Groups(2).Value)
        Next
    End Sub

    Private Shared Function Attribute(ByVal input As Match, ByVal name As String) As String
        ' A missing attribute gives an empty string, because a failed match has an empty group.
        ' The \b keeps "name" from matching the tail of a longer word such as "typename".
        Return WebUtility.HtmlDecode(Regex.Match(input.Groups(1).Value, "\b" & name & "=""([^""]*)""").Groups(1).Value)
    End Function

    ' The names of a repeater's controls with this ID, in page order: one a row, or the entry row's.
    Public Function Names(ByVal repeater As String, ByVal id As String) As List(Of String)
        ' Repeater items post under names such as "Repeater$ctl00$txtTLC". Any item number
        ' matches, so the entry row counts as well.
        Return Regex.Matches(Html, "name=""(" & repeater & "\$ctl\d+\$" & id & ")""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    Public Function Column(ByVal repeater As String, ByVal id As String) As List(Of String)
        ' Meant for hidden or text inputs. A name missing from Fields, such as an image button's,
        ' throws.
        Return Names(repeater, id).Select(Function(name) Fields(name)).ToList()
    End Function

    Public Property Entry(ByVal repeater As String, ByVal id As String) As String
        Get
            ' Single throws unless exactly one control has this ID, which holds only for the entry
            ' row.
            Return Fields(Names(repeater, id).Single())
        End Get
        Set(ByVal value As String)
            Fields(Names(repeater, id).Single()) = value
        End Set
    End Property

    ' Clicks a repeater's image button: the index-th one with this ID.
    Public Sub Click(ByVal repeater As String, ByVal id As String, Optional ByVal index As Integer = 0)
        Dim name As String = Names(repeater, id)(index)
        ' ASP.NET sees an image button as clicked when name.x and name.y are posted. Any
        ' coordinates do.
        Post(name & ".x=4&" & name & ".y=4")
    End Sub

    Public Sub Press(ByVal button As String)
        ' The page raises the event of the named control, as __doPostBack would. The next Read
        ' replaces the value with whatever the page renders.
        Fields("__EVENTTARGET") = button
        Post("")
    End Sub

    Private Sub Post(ByVal extra As String)
        ' Every field and value is URL-encoded; the extra text is appended as given.
        Dim body As String = String.Join("&", Fields.Select(Function(f) WebUtility.UrlEncode(f.Key) & "=" & WebUtility.UrlEncode(f.Value))) & "&" & extra
        Read(_client.PostAsync(_url, New StringContent(body, Text.Encoding.UTF8, "application/x-www-form-urlencoded")).Result)
    End Sub

    Public Sub AddDetail(ByVal day As String, ByVal tlc As String)
        Entry("RptClabsidetl", "txtclabsidetldate") = day
        Entry("RptClabsidetl", "txtTLC") = tlc
        ' The page may refuse the row, as RuleTests shows for a blank date, and then no row is
        ' added.
        Click("RptClabsidetl", "imgAdd")
    End Sub

    Public Sub AddAntibiotic(ByVal day As String, ByVal started As String, ByVal stopped As String, ByVal days As String)
        Entry("RptAntibiotic", "txtABdate") = day
        Entry("RptAntibiotic", "txtABStartedon") = started
        Entry("RptAntibiotic", "txtABstoppedon") = stopped
        Entry("RptAntibiotic", "txtABnoofdays") = days
        Click("RptAntibiotic", "imgAdd")
    End Sub

    ' Opens the admission's index-th earlier form from the list.
    Public Sub OpenForm(Optional ByVal index As Integer = 0)
        ' The list must be shown first, since its view buttons exist only then.
        Press("btnviewprev")
        Click("RptClabsi", "imgView", index)
    End Sub
End Class

' The site's database, as its web.config names it.
Public Module Db
    ''' <summary>
    ''' The site folder is found once per test run.
    ''' </summary>
    Public ReadOnly Site As String = FindSite()

    Private Function FindSite() As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        ' Walks up from the test binaries until a folder holds site/web.config. The TrimEnd makes
        ' a path with a trailing slash step to its parent.
        Do Until IO.File.Exists(IO.Path.Combine(folder, "site", "web.config"))
            folder = IO.Path.GetDirectoryName(folder.TrimEnd("/"c))
        Loop
        Return IO.Path.Combine(folder, "site")
    End Function

    Public Function NewAdmission() As String
        ' "IP" plus ten hex characters of a new GUID.
        Return "IP" & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    Public Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As List(Of Object)
        Dim result As New List(Of Object)
        ' Reads the connection string from the site's own web.config, so the tests use the same
        ' database as the page.
        Using connection As New NpgsqlConnection(XDocument.Load(IO.Path.Combine(Site, "web.config")).<configuration>.<connectionStrings>.<add>.@connectionString)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("p" & i, values(i))
                Next
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    While reader.Read()
                        ' Only the first column of each row is kept. Statements with no result
                        ' rows, such as ALTER or a plain INSERT, give an empty list.
                        result.Add(reader(0))
                    End While
                End Using
            End Using
        End Using
        Return result
    End Function

    ' A form of the admission, device inserted on 10/12/2026 09:30, with a detail row a TLC
    ' and one antibiotic row.
    Public Function SeedForm(ByVal ipNo As String, ByVal place As String, ByVal ParamArray tlcs() As String) As Integer
        ' Element 0 is the form number from RETURNING. The device date is the same moment as the
        ' tests' Day text.
        Dim slno As Integer = CInt(Query("INSERT INTO clabsi_form (pt_no, ip_no, devicedate, cfc_deviceplace) VALUES ('P100', @p0, '2026-12-10 09:30', @p1) RETURNING cfn_slno", ipNo, place)(0))
        For Each tlc As String In tlcs
            ' The detail rows go in the order given, so their ids follow the argument order.
            Query("INSERT INTO clabsi_detail (cfn_slno, clabsidetldate, tlc) VALUES (@p0, '2026-12-11 08:00', @p1)", slno, tlc)
        Next
        ' Every seeded form gets exactly this antibiotic row, which is why tests expect a single
        ' "7".
        Query("INSERT INTO clabsi_antibiotic (cfn_slno, abdate, abstartedon, abstoppedon, noofdays) VALUES (@p0, '2026-12-10 10:00', '2026-12-10 10:00', '2026-12-17 10:00', '7')", slno)
        Return slno
    End Function
End Module
