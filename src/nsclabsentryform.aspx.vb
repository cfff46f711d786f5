Imports System.Web.UI.HtmlControls
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Collections.Generic
Imports System.Web.UI.WebControls

''' <summary>
''' Records a per-admission form, keyed by the Pt_No and IpNo query values, with device insertion
''' date and place, central line days, event date, diagnosis and history, plus two editable grids:
''' dated TLC/fever/specimen/culture observations and antibiotic courses. Each grid is edited on the
''' server: its ItemCommand handler rebuilds a DataTable from the hidden inputs of every rendered
''' row, applies an add, edit or delete taken from the grid's entry row, and rebinds, with Edited,
''' Removed and Saved flags carried on each row. Saving reads those same hidden inputs into
''' NSClabseFormDto objects and hands them to NSClabseFormBLL together with hdnedit, which is 'S'
''' for a new form and 'E' once an earlier form has been opened from the RptClabsi list. hdnMode
''' marks that the entry row holds an existing row being edited, and most handlers re-register
''' jQuery calls for tabs, date pickers and button visibility, because registered scripts only reach
''' the response they were registered for.
''' </summary>
Public Class NS_NSCLABSEntryForm : Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents hdnedit As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidclabsislno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdncfnslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtDiagnosis As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents txtDeviceInsertdate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtDeviceInsertpalce As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtcentrallinedays As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtdateofevent As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtHistory As Global.System.Web.UI.HtmlControls.HtmlTextArea
    Protected WithEvents hdnMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents RptClabsidetl As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents RptAntibiotic As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents tabs As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents RptClabsi As Global.System.Web.UI.WebControls.Repeater
    Protected WithEvents divprevious As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnviewprev As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnclose As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnSave As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnshow As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnDelete As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnPILoad As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hidArSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents AccordionState As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents Clabsiform As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Shared helper for session checks, client script registration, date parsing and formatting,
    ''' and error logging; every method below goes through this one instance.
    ''' </summary>
    Dim _genFun As New GenFunction

    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' Only the first GET resets the page: new-form mode 'S', empty grids, blank inputs and a
    ''' diagnosis prefilled from the admission's diagnosis records. The four script registrations at
    ''' the end run on every request, postbacks included, because a block registered with
    ''' ScriptManager is emitted only in the response for the request that registered it, so tabs,
    ''' pagination and date pickers must be set up again each time.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            hdnedit.Value = "S"
            FillRepeater()
            _genFun.CheckSession()
            ' ClearControls rebinds both grids to a column-less table, replacing the binding
            ' FillRepeater just made; either way the grids end with no data rows and only their
            ' template chrome.
            ClearControls()
            LoadDiagnosis()
            _genFun.RunScript(Me, "CheckOther();")
            RunScript("$('#btnclose').hide();", True)
            RunScript("$('#btnPrint').hide();", True)
            hdnedit.Value = "S"
        End If
        _genFun.RunScript(Me, "Setwindow();", True)
        RunScript("$('#tabs').tabs();Setwindow();", True)
        _genFun.RunScript(Me, "SetPagination();")
        _genFun.RunScript(Me, "SetDatepicker();")
    End Sub

    ''' <summary>
    ''' Binds each grid to a zero-row DataTable whose column names match the fields the item
    ''' templates read, so DataBind still builds the header and footer (the entry row the
    ''' ItemCommand handlers read) while showing no data rows.
    ''' </summary>
    Private Sub FillRepeater()
        Dim _DtAntibiotic As New DataTable
        Dim _Dtclabsidetl As New DataTable

        _Dtclabsidetl.Columns.Add("Slno")
        _Dtclabsidetl.Columns.Add("Count")
        _Dtclabsidetl.Columns.Add("ItemSlno")
        _Dtclabsidetl.Columns.Add("clabsidetlDate")
        _Dtclabsidetl.Columns.Add("TLC")
        _Dtclabsidetl.Columns.Add("Fever")
        _Dtclabsidetl.Columns.Add("Specimen")
        _Dtclabsidetl.Columns.Add("CultureReport")
        _Dtclabsidetl.Columns.Add("Cancelled")
        RptClabsidetl.DataSource = _Dtclabsidetl
        RptClabsidetl.DataBind()

        _DtAntibiotic.Columns.Add("Slno")
        _DtAntibiotic.Columns.Add("Count")
        _DtAntibiotic.Columns.Add("ItemSlno")
        _DtAntibiotic.Columns.Add("Startedon")
        _DtAntibiotic.Columns.Add("Stoppedon")
        _DtAntibiotic.Columns.Add("Noofdays")
        RptAntibiotic.DataSource = _DtAntibiotic
        RptAntibiotic.DataBind()
    End Sub

    ''' <summary>
    ''' Builds the diagnosis text from the admission's diagnosis rows. Note the call passes (IpNo,
    ''' Pt_No), the reverse of the order used for LoadCLABSEFormDetails. Each row with both ICD_CODE
    ''' and ICD_DESC becomes one line: the description followed by a code in parentheses, with
    ''' ICC_ORGICDCODE preferred over ICD_CODE when it is present.
    ''' </summary>
    Private Sub LoadDiagnosis()
        Dim objBil As New IpDiagnosisBLL
        Dim Dtdiagnosis As New DataTable
        Dim SbDiagnosis As New Text.StringBuilder
        Dim _HasRows As Boolean = False
        Try
            Dtdiagnosis = objBil.GetAllDiagnosis(Request("IpNo"), Request("Pt_No"))
            If Dtdiagnosis.Rows.Count > 0 Then

                For Each row As DataRow In Dtdiagnosis.Rows
                    ' Rows missing either the code or the description are skipped. Example:
                    ' ICD_DESC 'Fever', ICC_ORGICDCODE null and ICD_CODE 'R50' give the line
                    ' 'Fever(R50) '.
                    If Not IsDBNull(row("ICD_CODE")) And Not IsDBNull(row("ICD_DESC")) Then
                        If Not IsDBNull(row("ICC_ORGICDCODE")) Then
                            SbDiagnosis.AppendLine(row("ICD_DESC") & "(" & row("ICC_ORGICDCODE") & ") ")
                        Else
                            SbDiagnosis.AppendLine(row("ICD_DESC") & "(" & row("ICD_CODE") & ") ")
                        End If
                    End If

                Next
                ' Trim removes the line break AppendLine adds after the last entry and the
                ' trailing space from the format; when no rows come back the box keeps whatever
                ' value it already had.
                txtDiagnosis.Value = SbDiagnosis.ToString().Trim
            End If

            _genFun.RunScript(Me, "Setwindow();", True)
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " " & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl.ToString(), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the form and both grids for one stored form. RptClabsi_ItemCommand calls it with the
    ''' serial from the clicked list row; with the default empty slno, the BLL receives an empty
    ''' serial.
    ''' </summary>
    Private Sub LoadClabsiFormDetails(Optional ByVal slno As String = "")
        Dim _objclabsi As New NSClabseFormBLL
        Dim Dtclabsi As New DataTable
        Dim DtClabsidetl As New DataTable
        Dim DtAntibioticdetl As New DataTable
        ' Day-first, 12-hour pattern with an AM/PM designator; SaveClabsiFormDetails and the
        ' antibiotic grid parse the same pattern back.
        Dim dateformat As String = "dd/MM/yyyy hh:mm:ss tt"
        Try
            ' Clearing first makes a field whose column is null show blank instead of the previous
            ' record's value. hdncfnslno is not among the cleared fields, so when no header row
            ' returns, the detail lookups below use whatever value that hidden field already
            ' carried.
            ClearControls()
            Dtclabsi = _objclabsi.LoadCLABSEFormDetails(Request("Pt_No"), Request("IpNo"), slno)
            If Dtclabsi.Rows.Count > 0 Then
                ' Only the first returned row is used. Its CFN_SLNO becomes the key for both
                ' detail loads and is sent back as CFNSLNO when the form is saved.
                If Not IsDBNull(Dtclabsi.Rows(0)("CFN_SLNO")) Then
                    hdncfnslno.Value = CStr(Dtclabsi.Rows(0)("CFN_SLNO"))
                End If
                If Not IsDBNull(Dtclabsi.Rows(0)("CFC_DIAGNOSIS")) Then
                    txtDiagnosis.Value = CStr(Dtclabsi.Rows(0)("CFC_DIAGNOSIS"))
                End If
                txtDeviceInsertdate.Value = _genFun.GetDateString(CDate(Dtclabsi.Rows(0)("DEVICEDATE")), dateformat)
                If Not IsDBNull(Dtclabsi.Rows(0)("CFC_DEVICEPLACE")) Then
                    txtDeviceInsertpalce.Value = CStr(Dtclabsi.Rows(0)("CFC_DEVICEPLACE"))
                End If
                If Not IsDBNull(Dtclabsi.Rows(0)("CFN_CENTRALLINEDAYS")) Then
                    txtcentrallinedays.Value = CStr(Dtclabsi.Rows(0)("CFN_CENTRALLINEDAYS"))
                End If
                If Not IsDBNull(Dtclabsi.Rows(0)("EVENTDATE")) Then
                    txtdateofevent.Value = _genFun.GetDateString(CDate(Dtclabsi.Rows(0)("EVENTDATE")), dateformat)
                End If
                If Not IsDBNull(Dtclabsi.Rows(0)("CFC_PATIENTHISTORY")) Then
                    txtHistory.Value = CStr(Dtclabsi.Rows(0)("CFC_PATIENTHISTORY"))
                End If
            End If
            ' Each grid is rebound only when detail rows exist; otherwise it stays as
            ' ClearControls left it, with no data rows.
            DtClabsidetl = _objclabsi.LoadClabsiDetails(hdncfnslno.Value)
            If DtClabsidetl.Rows.Count > 0 Then
                RptClabsidetl.DataSource = DtClabsidetl
                RptClabsidetl.DataBind()
            End If

            DtAntibioticdetl = _objclabsi.LoadAntibioticDetails(hdncfnslno.Value)
            If DtAntibioticdetl.Rows.Count > 0 Then
                RptAntibiotic.DataSource = DtAntibioticdetl
                RptAntibiotic.DataBind()
            End If
            _genFun.RunScript(Me, "Setwindow();", True)
            RunScript("Setwindow();")
        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " " & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl.ToString(), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the loader without a serial to list the stored forms for this patient and admission in
    ''' RptClabsi. Each listed row's ViewRow command returns its serial to RptClabsi_ItemCommand.
    ''' btnclose and ViewRow hide divprevious again.
    ''' </summary>
    Private Sub LoadDetails()
        Dim _objclabsi As New NSClabseFormBLL
        Dim Dtclabsi As New DataTable
        Try
            Dtclabsi = _objclabsi.LoadCLABSEFormDetails(Request("Pt_No"), Request("IpNo"))
            RptClabsi.Visible = True
            divprevious.Visible = True

            RptClabsi.DataSource = Dtclabsi
            RptClabsi.DataBind()
            _genFun.RunScript(Me, "Setwindow();", True)

        Catch ex As Exception
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " " & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl.ToString(), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the header inputs and both grids into DTOs and returns the BLL's result. It returns
    ''' False without calling the BLL, after registering a client warning, when the device insertion
    ''' date or place is blank.
    ''' </summary>
    Private Function SaveClabsiFormDetails() As Boolean
        Dim _objclabsi As New NSClabseFormBLL
        Dim _ClabsiformDto As New NSClabseFormDto
        Dim _ClabsiIPDetl As New NSClabseFormDto
        Dim _ClabsiformDetl As New List(Of NSClabseFormDto)
        Dim _AntibioticDetl As New List(Of NSClabseFormDto)
        Dim dtantistarted As DateTime
        Dim dtantistopped As DateTime
        Dim clabsistarted As DateTime

        ' Patient, admission and DoCode come from the query string, not from form fields. PT_NO
        ' reaches the same key as Pt_No elsewhere because ASP.NET request collection lookups
        ' ignore case.
        _ClabsiformDto.PT_NO = Request("PT_NO").Trim
        _ClabsiformDto.IP_NO = Request("IpNo").Trim
        _ClabsiformDto.DoCode = Request("DoCode").Trim
        _ClabsiformDto.Diagnosis = txtDiagnosis.Value.Trim
        ' Only these two header fields are required. Central line days, event date and history may
        ' be left blank.
        If txtDeviceInsertdate.Value = "" Then
            _genFun.RunScript(Me, "ShowError('Warning','Please Select Date of device insertion');")
            txtDeviceInsertdate.Focus()
            Return False
        ElseIf txtDeviceInsertpalce.Value = "" Then
            _genFun.RunScript(Me, "ShowError('Warning','Please enter place of  device insertion');")
            txtDeviceInsertpalce.Focus()
            Return False
        End If
        ' ConvertToDate's result is not checked for the two header dates, unlike the grid dates
        ' below, which fall back to DateTime.MinValue when parsing fails.
        _genFun.ConvertToDate(txtDeviceInsertdate.Value, _ClabsiformDto.DeviceInsertionDate, "dd/MM/yyyy hh:mm:ss tt")
        _ClabsiformDto.DeviceInsertionPlace = txtDeviceInsertpalce.Value.Trim
        _ClabsiformDto.noofdays = txtcentrallinedays.Value.Trim
        _genFun.ConvertToDate(txtdateofevent.Value, _ClabsiformDto.Dateofevent, "dd/MM/yyyy hh:mm:ss tt")
        _ClabsiformDto.HistoryofPatient = txtHistory.Value.Trim
        ' Empty for a brand-new form. It is set only by LoadClabsiFormDetails when an earlier form
        ' was opened.
        _ClabsiformDto.CFNSLNO = hdncfnslno.Value.Trim


        ' Walks every repeater item, including those hidden by ItemDataBound because Removed is 1,
        ' and reads the hidden inputs each row template carries. A date that fails to parse is
        ' stored as DateTime.MinValue.
        With RptClabsidetl
            For i As Integer = 0 To RptClabsidetl.Items.Count - 1
                _ClabsiIPDetl = New NSClabseFormDto
                _ClabsiIPDetl.SerialNo = CType(.Items(i).FindControl("hdnItemId"), HtmlInputHidden).Value
                If _genFun.ConvertToDate(CType(.Items(i).FindControl("hdnclabsidate"), HtmlInputHidden).Value, clabsistarted, "dd/MM/yyyy hh:mm:ss tt") Then
                    _ClabsiIPDetl.ClabsiDate = clabsistarted
                Else
                    _ClabsiIPDetl.ClabsiDate = DateTime.MinValue
                End If
                _ClabsiIPDetl.TLC = CType(.Items(i).FindControl("hdnTLC"), HtmlInputHidden).Value
                _ClabsiIPDetl.Fever = CType(.Items(i).FindControl("hdnfever"), HtmlInputHidden).Value
                _ClabsiIPDetl.Specimen = CType(.Items(i).FindControl("hdnspecimen"), HtmlInputHidden).Value
                _ClabsiIPDetl.CulutreReport = CType(.Items(i).FindControl("hdnculturereport"), HtmlInputHidden).Value
                ' Edited and Removed are true only when the hidden value is 1. Saved is true for
                ' any value other than 0, so a row counts as saved unless it is explicitly marked
                ' 0, which AddItem does for new rows.
                _ClabsiIPDetl.IsEdited = IIf(CType(.Items(i).FindControl("hidEdited"), HtmlInputHidden).Value = 1, True, False)
                _ClabsiIPDetl.IsRemoved = IIf(CType(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value = 1, True, False)
                _ClabsiIPDetl.IsSaved = IIf(CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 0, False, True)

                _ClabsiformDetl.Add(_ClabsiIPDetl)
            Next
        End With

        ' Same walk for the antibiotic grid. dtantistarted is reused as the parse target for both
        ' the antibiotic date and the start date, and each branch copies it out before the next
        ' parse overwrites it.
        With RptAntibiotic

            For i As Integer = 0 To RptAntibiotic.Items.Count - 1
                Dim _AntibioticDtl As New NSClabseFormDto
                _AntibioticDtl.SerialNo = CType(.Items(i).FindControl("hdnABItemId"), HtmlInputHidden).Value
                If _genFun.ConvertToDate(CType(.Items(i).FindControl("hdnAntibioticDate"), HtmlInputHidden).Value, dtantistarted, "dd/MM/yyyy hh:mm:ss tt") Then
                    _AntibioticDtl.AHDate = dtantistarted
                Else
                    _AntibioticDtl.AHDate = DateTime.MinValue
                End If
                If _genFun.ConvertToDate(CType(.Items(i).FindControl("hdnABStartedon"), HtmlInputHidden).Value, dtantistarted, "dd/MM/yyyy hh:mm:ss tt") Then
                    _AntibioticDtl.AHStartedon = dtantistarted
                Else
                    _AntibioticDtl.AHStartedon = DateTime.MinValue
                End If
                If _genFun.ConvertToDate(CType(.Items(i).FindControl("hdnABStoppedon"), HtmlInputHidden).Value, dtantistopped, "dd/MM/yyyy hh:mm:ss tt") Then
                    _AntibioticDtl.AHStoppedon = dtantistopped
                Else
                    _AntibioticDtl.AHStoppedon = DateTime.MinValue
                End If
                _AntibioticDtl.noofdays = CType(.Items(i).FindControl("hdnABnoofdays"), HtmlInputHidden).Value
                _AntibioticDtl.IsEdited = IIf(CType(.Items(i).FindControl("hidABEdited"), HtmlInputHidden).Value = 1, True, False)
                _AntibioticDtl.IsRemoved = IIf(CType(.Items(i).FindControl("hidABRemoved"), HtmlInputHidden).Value = 1, True, False)
                _AntibioticDtl.IsSaved = IIf(CType(.Items(i).FindControl("hidABSaved"), HtmlInputHidden).Value = 0, False, True)
                _AntibioticDetl.Add(_AntibioticDtl)
            Next
        End With
        ' The header DTO, both detail lists with their flags, and the page mode in hdnedit ('S' or
        ' 'E') all go to the BLL in a single call.
        Return _objclabsi.SaveCLABSEFormDetails(_ClabsiformDto, _ClabsiformDetl, _AntibioticDetl, hdnedit.Value)
    End Function

    ''' <summary>
    ''' Blanks the six header inputs and rebinds both grids to a DataTable with no columns, which
    ''' removes every data row. The hidden fields hdncfnslno, hdnslno, hdnedit and hdnMode are left
    ''' untouched, so callers that start a new form set hdnedit themselves.
    ''' </summary>
    Private Sub ClearControls()
        Dim Dt As New DataTable
        txtDiagnosis.Value = ""
        txtDeviceInsertdate.Value = ""
        txtDeviceInsertpalce.Value = ""
        txtcentrallinedays.Value = ""
        txtdateofevent.Value = ""
        txtHistory.Value = ""
        RptClabsidetl.DataSource = Dt
        RptClabsidetl.DataBind()
        RptAntibiotic.DataSource = Dt
        RptAntibiotic.DataBind()
    End Sub

    ''' <summary>
    ''' Optionally wraps the script in a jQuery document-ready handler. The registration key joins
    ''' the current time to the second with a value from Rnd. ScriptManager keeps only the first
    ''' block registered under a given type and key, so the random part is what lets the many calls
    ''' made within one request all be emitted.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub

    ''' <summary>
    ''' On success this shows a confirmation, clears the form, returns to new-form mode 'S' and
    ''' opens the print dialog. On failure, any warning was already registered inside
    ''' SaveClabsiFormDetails and the form keeps its values. The last two button-hiding
    ''' registrations run in both cases.
    ''' </summary>
    Protected Sub btnSave_ServerClick(sender As Object, e As System.EventArgs) Handles btnSave.ServerClick
        Dim _PRSaved As Boolean
        _PRSaved = SaveClabsiFormDetails()
        If _PRSaved = True Then
            RunScript("ShowError('Info','Data saved ')")

            ClearControls()

            RunScript("$('#btnclose').hide();", True)
            RunScript("$('#btnPrint').hide();", True)
            hdnedit.Value = "S"
            RunScript("$('#tabs').tabs();Setwindow();", True)
            _genFun.RunScript(Me, "ShowDialogforprint();")
        End If
        RunScript("$('#btnclose').hide();", True)
        RunScript("$('#btnPrint').hide();", True)
    End Sub

    ''' <summary>
    ''' Deletes the stored form whose serial is held in hidclabsislno. On success it switches to the
    ''' previous-entries list with the same script sequence btnviewprev uses. When the BLL returns
    ''' False, no message is registered.
    ''' </summary>
    Protected Sub btnDelete_ServerClick(sender As Object, e As System.EventArgs) Handles btnDelete.ServerClick
        Dim _objclabsi As New NSClabseFormBLL
        Dim blnDeleteStatus As Boolean
        blnDeleteStatus = _objclabsi.DeleteCabsiEntry(hidclabsislno.Value)
        If blnDeleteStatus = True Then
            RunScript("ShowError('Info','Data Deleted ')")
            divprevious.Visible = True
            LoadDetails()
            RunScript("$('#tabs').attr('style','display:none;');")
            RunScript("$('#btnclose').show();")
            RunScript("$('#divprevious').attr('Style','margin-top:4%;');")
            RunScript("$('#btnviewprev').attr('Style','visibility:hidden;');")

            RunScript("$('#btnPrint').attr('Style','visibility:hidden;');", True)
            RunScript("$('#btnSave').attr('Style','visibility:hidden;');")
            RunScript("Setwindow();")
        End If

    End Sub

    ''' <summary>
    ''' Switches to the list of earlier forms. The tabs are hidden only on the client, so the form
    ''' controls and their posted values stay in the page. The close button is shown, and
    ''' view-previous, print and save are hidden.
    ''' </summary>
    Protected Sub btnviewprev_ServerClick(sender As Object, e As System.EventArgs) Handles btnviewprev.ServerClick
        divprevious.Visible = True
        LoadDetails()
        RunScript("$('#tabs').attr('style','display:none;');")
        RunScript("$('#btnclose').show();")
        RunScript("$('#divprevious').attr('Style','margin-top:4%;');")
        RunScript("$('#btnviewprev').attr('Style','visibility:hidden;');")
        RunScript("$('#btnPrint').attr('Style','visibility:hidden;');", True)
        RunScript("$('#btnSave').attr('Style','visibility:hidden;');")
        RunScript("Setwindow();")
    End Sub

    ''' <summary>
    ''' Starts a blank new form: the inputs and grids are cleared, the tabs are set up again, and
    ''' the mode returns to 'S'.
    ''' </summary>
    Protected Sub btnshow_ServerClick(sender As Object, e As System.EventArgs) Handles btnshow.ServerClick
        ClearControls()
        RunScript("$('#tabs').tabs();Setwindow();", True)
        RunScript("$('#btnclose').hide();", True)
        RunScript("$('#btnPrint').hide();", True)
        hdnedit.Value = "S"
    End Sub

    ''' <summary>
    ''' Leaves the list view and returns to a blank new-form state. Here the panels are switched
    ''' server-side, unlike btnviewprev, which only hides the tabs by script.
    ''' </summary>
    Protected Sub btnclose_ServerClick(sender As Object, e As System.EventArgs) Handles btnclose.ServerClick
        tabs.Visible = True
        divprevious.Visible = False
        ClearControls()
        RunScript("$('#btnclose').hide();")
        RunScript("$('#btnPrint').hide();", True)
        _genFun.RunScript(Me, "Setwindow();", True)
        hdnedit.Value = "S"
    End Sub

    ''' <summary>
    ''' Maintains the observation grid across postbacks. AddItem and DeleteRow rebuild _dtitems from
    ''' the hidden inputs of the rendered rows, change it, and rebind it. EditRow and ClearItem only
    ''' touch the entry row. The grid's data lives only in those hidden inputs until Save sends it
    ''' to the BLL.
    ''' </summary>
    Protected Sub RptClabsidetl_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptClabsidetl.ItemCommand

        Dim _dtitems As New DataTable
        Dim dr As DataRow
        Dim _slno As Integer = 0
        Dim _itemslno As Integer = 0
        _dtitems.Columns.Add("Slno")
        _dtitems.Columns.Add("ItemSlno")
        _dtitems.Columns.Add("Count")
        _dtitems.Columns.Add("clabsidetlDate")
        _dtitems.Columns.Add("TLC")
        _dtitems.Columns.Add("Fever")
        _dtitems.Columns.Add("Specimen")
        _dtitems.Columns.Add("CultureReport")
        _dtitems.Columns.Add("Edited")
        _dtitems.Columns.Add("Removed")
        _dtitems.Columns.Add("Saved")
        Select Case e.CommandName
            Case "AddItem"
                ' The last control of the repeater is the entry row. A blank date stops the add
                ' before anything is rebound, so the grid keeps its current rows, and the scripts
                ' are re-registered so the second tab stays active.
                With RptClabsidetl.Controls(RptClabsidetl.Controls.Count - 1).Controls(0)
                    If CType(.FindControl("txtclabsidetldate"), HtmlInputText).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Insertion date cannot be blank ');")
                        CType(.FindControl("txtclabsidetldate"), HtmlInputText).Focus()
                        RunScript("$('#tabs').tabs({ active: '1' });")
                        RunScript("Setwindow();", True)
                        _genFun.RunScript(Me, "Setwindow();", True)
                        _genFun.RunScript(Me, "SetDatepicker();", True)
                        RunScript("$('#btnclose').hide();", True)
                        RunScript("$('#btnPrint').hide();", True)
                        Exit Sub
                    End If
                End With
                With RptClabsidetl
                    _dtitems.Clear()

                    ' Copies every existing row, renumbering Slno from 1 but keeping each row's
                    ' ItemSlno. _itemslno ends as the last row's ItemSlno, and a new row is
                    ' numbered from it. Example: rows with ItemSlno 1, 2 and 5 give a new row with
                    ' ItemSlno 6 and Slno 4.
                    For i As Integer = 0 To RptClabsidetl.Items.Count - 1
                        dr = _dtitems.NewRow()
                        _slno = _slno + 1
                        dr("Slno") = _slno
                        dr("clabsidetlDate") = CType(.Items(i).FindControl("hdnclabsidate"), HtmlInputHidden).Value
                        dr("TLC") = CType(.Items(i).FindControl("hdnTLC"), HtmlInputHidden).Value
                        dr("Fever") = CType(.Items(i).FindControl("hdnfever"), HtmlInputHidden).Value
                        dr("Specimen") = CType(.Items(i).FindControl("hdnspecimen"), HtmlInputHidden).Value
                        dr("CultureReport") = CType(.Items(i).FindControl("hdnculturereport"), HtmlInputHidden).Value
                        dr("Saved") = CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                        dr("Removed") = CType(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                        dr("Edited") = CType(.Items(i).FindControl("hidEdited"), HtmlInputHidden).Value
                        dr("ItemSlno") = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                        _itemslno = CInt(dr("ItemSlno"))
                        _dtitems.Rows.Add(dr)


                    Next

                    ' The entry row holding the txt* inputs and hidFootItemSlno, which EditRow
                    ' fills when a row is picked for editing.
                    Dim _row As Control = RptClabsidetl.Controls(RptClabsidetl.Controls.Count - 1).Controls(0)

                    ' The edit path runs only when hdnMode is 'E', set by EditRow, and a row's
                    ' ItemSlno equals hidFootItemSlno. It clears hdnMode, marks that row Edited=1,
                    ' and the assignments below overwrite the row in place. Otherwise a new row is
                    ' created with all three flags at 0.
                    If Not (_dtitems.Select("ItemSlno='" & CType(_row.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").Count = 0) And hdnMode.Value = "E" Then
                        hdnMode.Value = ""
                        dr = _dtitems.Select("ItemSlno='" & CType(_row.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").FirstOrDefault
                        dr("Edited") = 1
                    Else
                        dr = _dtitems.NewRow()
                        _slno = _slno + 1
                        dr("Slno") = _slno
                        dr("Edited") = 0
                        dr("Saved") = 0
                        dr("Removed") = 0
                        dr("ItemSlno") = _itemslno + 1
                    End If

                    dr("clabsidetlDate") = CType(_row.FindControl("txtclabsidetldate"), HtmlInputText).Value
                    dr("TLC") = CType(_row.FindControl("txtTLC"), HtmlInputText).Value
                    dr("Fever") = CType(_row.FindControl("txtFever"), HtmlInputText).Value
                    dr("Specimen") = CType(_row.FindControl("txtSpecimen"), HtmlInputText).Value
                    dr("CultureReport") = CType(_row.FindControl("txtcultureReport"), HtmlInputText).Value
                    ' The append also requires that no row matches hidFootItemSlno. So a matching
                    ' hidFootItemSlno without hdnMode 'E' leaves the newly filled row out of the
                    ' table.
                    If _dtitems.Select("ItemSlno='" & CType(_row.FindControl("hidFootItemSlno"), HtmlInputHidden).Value & "'").Count = 0 Then
                        _dtitems.Rows.Add(dr)
                    End If
                End With
                ' AcceptChanges runs before the rebind. The new or edited row is then rendered
                ' with its values in hidden inputs that the next command or Save will read.
                _dtitems.AcceptChanges()
                RptClabsidetl.DataSource = _dtitems
                RptClabsidetl.DataBind()
                _genFun.RunScript(Me, "SetDatepicker();")
                RunScript("Setwindow();", True)
                RunScript("$('#tabs').tabs({ active: '1' });")
                _genFun.RunScript(Me, "Setwindow();", True)
                RunScript("$('#btnclose').hide();", True)
                RunScript("$('#btnPrint').hide();", True)
                ViewState("Added") = "Y"

            ' Copies the values of the row whose hidItemSlno equals the command argument into the
            ' entry row, and stores that row's hdnItemId in hidFootItemSlno. Nothing is rebound,
            ' so the change only takes effect on the next AddItem, which uses hdnMode 'E' to
            ' overwrite instead of append.
            Case "EditRow"
                hdnMode.Value = "E"
                With RptClabsidetl
                    _dtitems.Clear()
                    For i As Integer = 0 To RptClabsidetl.Items.Count - 1
                        If e.CommandArgument = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Then
                            With RptClabsidetl.Controls(RptClabsidetl.Controls.Count - 1).Controls(0)
                                CType(.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = CType(RptClabsidetl.Items(i).FindControl("hdnItemId"), HtmlInputHidden).Value
                                CType(.FindControl("txtclabsidetldate"), HtmlInputText).Value = CType(RptClabsidetl.Items(i).FindControl("hdnclabsidate"), HtmlInputHidden).Value
                                CType(.FindControl("txtTLC"), HtmlInputText).Value = CType(RptClabsidetl.Items(i).FindControl("hdnTLC"), HtmlInputHidden).Value
                                CType(.FindControl("txtFever"), HtmlInputText).Value = CType(RptClabsidetl.Items(i).FindControl("hdnfever"), HtmlInputHidden).Value
                                CType(.FindControl("txtSpecimen"), HtmlInputText).Value = CType(RptClabsidetl.Items(i).FindControl("hdnspecimen"), HtmlInputHidden).Value
                                CType(.FindControl("txtcultureReport"), HtmlInputText).Value = CType(RptClabsidetl.Items(i).FindControl("hdnculturereport"), HtmlInputHidden).Value
                            End With
                        End If

                    Next
                End With
                RunScript("$('#tabs').tabs({ active: '1' });")
                RunScript("$('#btnclose').hide();", True)
                RunScript("$('#btnPrint').hide();", True)
            ' Keeps every row except the chosen one. A chosen row that is already saved (hidSaved
            ' 1) is kept but marked Removed=1, so Save still sends it and ItemDataBound hides it.
            ' A chosen unsaved row is dropped outright.
            Case "DeleteRow"
                With RptClabsidetl
                    _dtitems.Clear()
                    For i As Integer = 0 To RptClabsidetl.Items.Count - 1
                        If e.CommandArgument <> CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value Or CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 1 Then
                            dr = _dtitems.NewRow()
                            _slno = _slno + 1
                            dr("Slno") = _slno
                            dr("clabsidetlDate") = CType(.Items(i).FindControl("hdnclabsidate"), HtmlInputHidden).Value
                            dr("TLC") = CType(.Items(i).FindControl("hdnTLC"), HtmlInputHidden).Value
                            dr("Fever") = CType(.Items(i).FindControl("hdnfever"), HtmlInputHidden).Value
                            dr("Specimen") = CType(.Items(i).FindControl("hdnspecimen"), HtmlInputHidden).Value
                            dr("CultureReport") = CType(.Items(i).FindControl("hdnculturereport"), HtmlInputHidden).Value
                            dr("Saved") = CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value
                            dr("Edited") = CType(.Items(i).FindControl("hidEdited"), HtmlInputHidden).Value
                            If e.CommandArgument = CType(.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value And CType(.Items(i).FindControl("hidSaved"), HtmlInputHidden).Value = 1 Then
                                dr("Removed") = 1
                            Else
                                dr("Removed") = CType(.Items(i).FindControl("hidRemoved"), HtmlInputHidden).Value
                            End If
                            ' ItemSlno is renumbered to match Slno, so it follows row position.
                            ' Example: ItemSlno 1, 2, 3 with unsaved row 2 deleted gives rows 1
                            ' and 2, and the former row 3 now answers to 2.
                            dr("ItemSlno") = _slno
                            _itemslno = CInt(dr("ItemSlno"))
                            _dtitems.Rows.Add(dr)
                        End If
                    Next
                End With
                _genFun.RunScript(Me, "SetDatepicker();")
                RunScript("$('#tabs').tabs();Setwindow();", True)
                _genFun.RunScript(Me, "Setwindow();", True)
                RunScript("$('#btnclose').hide();", True)
                RunScript("$('#btnPrint').hide();", True)
                ViewState("Added") = "Y"
                _dtitems.AcceptChanges()
                RptClabsidetl.DataSource = _dtitems
                RptClabsidetl.DataBind()
                RunScript("$('#tabs').tabs({ active: '1' });")
            ' Blanks only the entry row's inputs. hidFootItemSlno and hdnMode are left as they
            ' are, so an edit started before clearing is still pending for the next AddItem.
            Case "ClearItem"
                With RptClabsidetl.Controls(RptClabsidetl.Controls.Count - 1).Controls(0)

                    CType(.FindControl("txtclabsidetldate"), HtmlInputText).Value = ""
                    CType(.FindControl("txtTLC"), HtmlInputText).Value = ""
                    CType(.FindControl("txtFever"), HtmlInputText).Value = ""
                    CType(.FindControl("txtSpecimen"), HtmlInputText).Value = ""
                    CType(.FindControl("txtcultureReport"), HtmlInputText).Value = ""
                End With
                _genFun.RunScript(Me, "SetDatepicker();")
                RunScript("$('#tabs').tabs();Setwindow();", True)
                _genFun.RunScript(Me, "Setwindow();", True)
                RunScript("$('#tabs').tabs({ active: '1' });")
                RunScript("$('#btnclose').hide();", True)
                RunScript("$('#btnPrint').hide();", True)

        End Select
    End Sub

    ''' <summary>
    ''' Mirrors RptClabsidetl_ItemCommand for the antibiotic grid using the AB-prefixed controls.
    ''' AddItem also rejects a start date later than the stop date, and EditRow matches rows on
    ''' hdnABItemId instead of the row serial.
    ''' </summary>
    Protected Sub RptAntibiotic_ItemCommand(source As Object, e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles RptAntibiotic.ItemCommand
        Dim _dtitems As New DataTable
        Dim dr As DataRow
        Dim _slno As Integer = 0
        Dim _itemslno As Integer = 0
        Dim Startedon, stoppedon As DateTime

        _dtitems.Columns.Add("Slno")
        _dtitems.Columns.Add("ItemSlno")
        _dtitems.Columns.Add("Count")
        _dtitems.Columns.Add("ABDate")
        _dtitems.Columns.Add("ABStartedon")
        _dtitems.Columns.Add("ABStoppedon")
        _dtitems.Columns.Add("noofdays")
        _dtitems.Columns.Add("Edited")
        _dtitems.Columns.Add("Removed")
        _dtitems.Columns.Add("Saved")
        Select Case e.CommandName
            Case "AddItem"
                With RptAntibiotic.Controls(RptAntibiotic.Controls.Count - 1).Controls(0)
                    If CType(.FindControl("txtABdate"), HtmlInputText).Value = "" Then
                        _genFun.RunScript(Me, "ShowError('Warning','Antibiotic insertion date cannot be blank ');")
                        CType(.FindControl("txtABdate"), HtmlInputText).Focus()
                        RunScript("$('#tabs').tabs({ active: '1' });")
                        RunScript("Setwindow();", True)
                        _genFun.RunScript(Me, "Setwindow();", True)
                        _genFun.RunScript(Me, "SetDatepicker();", True)
                        RunScript("$('#btnclose').hide();", True)
                        RunScript("$('#btnPrint').hide();", True)
                        Exit Sub
                    Else
                        ' Neither parse result is checked, so the comparison uses whatever
                        ' ConvertToDate assigned to Startedon and stoppedon. On a failed check
                        ' nothing is rebound and the grid keeps its rows.
                        _genFun.ConvertToDate(CType(.FindControl("txtABStartedon"), HtmlInputText).Value, Startedon, "dd/MM/yyyy hh:mm:ss tt")
                        _genFun.ConvertToDate(CType(.FindControl("txtABstoppedon"), HtmlInputText).Value, stoppedon, "dd/MM/yyyy hh:mm:ss tt")
                        If Startedon > stoppedon Then
                            _genFun.RunScript(Me, "ShowError('Warning','Start date cannot be greater than stop date ');")
                            CType(.FindControl("txtABStartedon"), HtmlInputText).Focus()
                            RunScript("$('#tabs').tabs({ active: '1' });")
                            RunScript("Setwindow();", True)
                            _genFun.RunScript(Me, "Setwindow();", True)
                            _genFun.RunScript(Me, "SetDatepicker();", True)
                            RunScript("$('#btnclose').hide();", True)
                            RunScript("$('#btnPrint').hide();", True)
                            Exit Sub
                        End If
                    End If

                End With
                With RptAntibiotic
                    _dtitems.Clear()
                    ' Same copy as the observation grid: Slno is renumbered, ItemSlno is kept, and
                    ' _itemslno ends at the last row's ItemSlno, from which a new row is numbered.
                    For i As Integer = 0 To RptAntibiotic.Items.Count - 1
                        dr = _dtitems.NewRow()
                        _slno = _slno + 1
                        dr("Slno") = _slno
                        dr("ABDate") = CType(.Items(i).FindControl("hdnAntibioticDate"), HtmlInputHidden).Value
                        dr("ABStartedon") = CType(.Items(i).FindControl("hdnABStartedon"), HtmlInputHidden).Value
                        dr("ABStoppedon") = CType(.Items(i).FindControl("hdnABStoppedon"), HtmlInputHidden).Value
                        dr("noofdays") = CType(.Items(i).FindControl("hdnABnoofdays"), HtmlInputHidden).Value
                        dr("Saved") = CType(.Items(i).FindControl("hidABSaved"), HtmlInputHidden).Value
                        dr("Removed") = CType(.Items(i).FindControl("hidABRemoved"), HtmlInputHidden).Value
                        dr("Edited") = CType(.Items(i).FindControl("hidABEdited"), HtmlInputHidden).Value


                        dr("ItemSlno") = CType(.Items(i).FindControl("hidABItemSlno"), HtmlInputHidden).Value
                        _itemslno = CInt(dr("ItemSlno"))
                        _dtitems.Rows.Add(dr)


                    Next

                    Dim _row As Control = RptAntibiotic.Controls(RptAntibiotic.Controls.Count - 1).Controls(0)

                    ' An edit overwrites the matching row and marks it Edited only when hdnMode is
                    ' 'E'. As above, a match without that mode leaves the entered values out of
                    ' the table.
                    If Not (_dtitems.Select("ItemSlno='" & CType(_row.FindControl("hidABFootItemSlno"), HtmlInputHidden).Value & "'").Count = 0) And hdnMode.Value = "E" Then
                        hdnMode.Value = ""
                        dr = _dtitems.Select("ItemSlno='" & CType(_row.FindControl("hidABFootItemSlno"), HtmlInputHidden).Value & "'").FirstOrDefault
                        dr("Edited") = 1
                    Else
                        dr = _dtitems.NewRow()
                        _slno = _slno + 1
                        dr("Slno") = _slno
                        dr("Edited") = 0
                        dr("Saved") = 0
                        dr("Removed") = 0
                        dr("ItemSlno") = _itemslno + 1
                    End If

                    dr("ABDate") = CType(_row.FindControl("txtABdate"), HtmlInputText).Value
                    dr("ABStartedon") = CType(_row.FindControl("txtABStartedon"), HtmlInputText).Value
                    dr("ABStoppedon") = CType(_row.FindControl("txtABStoppedon"), HtmlInputText).Value
                    dr("noofdays") = CType(_row.FindControl("txtABnoofdays"), HtmlInputText).Value
                    If _dtitems.Select("ItemSlno='" & CType(_row.FindControl("hidABFootItemSlno"), HtmlInputHidden).Value & "'").Count = 0 Then
                        _dtitems.Rows.Add(dr)
                    End If
                    ' In this grid the rebind happens inside the With block, after the edit or
                    ' append.
                    _dtitems.AcceptChanges()
                    RptAntibiotic.DataSource = _dtitems
                    RptAntibiotic.DataBind()
                    ViewState("Added") = "Y"
                    RunScript("$('#tabs').tabs({ active: '1' });")
                    RunScript("$('#btnclose').hide();", True)
                    RunScript("$('#btnPrint').hide();", True)
                End With
            ' Matches the command argument against hdnABItemId and stores the same id in
            ' hidABFootItemSlno, which AddItem then compares with each row's ItemSlno.
            Case "EditRow"
                hdnMode.Value = "E"
                With RptAntibiotic
                    _dtitems.Clear()
                    For i As Integer = 0 To RptAntibiotic.Items.Count - 1
                        If e.CommandArgument = CType(.Items(i).FindControl("hdnABItemId"), HtmlInputHidden).Value Then
                            With RptAntibiotic.Controls(RptAntibiotic.Controls.Count - 1).Controls(0)
                                CType(.FindControl("hidABFootItemSlno"), HtmlInputHidden).Value = CType(RptAntibiotic.Items(i).FindControl("hdnABItemId"), HtmlInputHidden).Value
                                CType(.FindControl("txtABdate"), HtmlInputText).Value = CType(RptAntibiotic.Items(i).FindControl("hdnAntibioticDate"), HtmlInputHidden).Value
                                CType(.FindControl("txtABStartedon"), HtmlInputText).Value = CType(RptAntibiotic.Items(i).FindControl("hdnABStartedon"), HtmlInputHidden).Value
                                CType(.FindControl("txtABstoppedon"), HtmlInputText).Value = CType(RptAntibiotic.Items(i).FindControl("hdnABStoppedon"), HtmlInputHidden).Value
                                CType(.FindControl("txtABnoofdays"), HtmlInputText).Value = CType(RptAntibiotic.Items(i).FindControl("hdnABnoofdays"), HtmlInputHidden).Value

                            End With
                        End If

                    Next
                End With
                RunScript("$('#tabs').tabs({ active: '1' });")
                RunScript("$('#btnclose').hide();", True)
                RunScript("$('#btnPrint').hide();", True)
            ' Same rule as the observation grid: saved rows are kept with Removed=1, unsaved ones
            ' are dropped, and ItemSlno is renumbered to row position.
            Case "DeleteRow"
                With RptAntibiotic
                    _dtitems.Clear()
                    For i As Integer = 0 To RptAntibiotic.Items.Count - 1
                        If e.CommandArgument <> CType(.Items(i).FindControl("hidABItemSlno"), HtmlInputHidden).Value Or CType(.Items(i).FindControl("hidABSaved"), HtmlInputHidden).Value = 1 Then
                            dr = _dtitems.NewRow()
                            _slno = _slno + 1
                            dr("Slno") = _slno
                            dr("ABDate") = CType(.Items(i).FindControl("hdnAntibioticDate"), HtmlInputHidden).Value
                            dr("ABStartedon") = CType(.Items(i).FindControl("hdnABStartedon"), HtmlInputHidden).Value
                            dr("ABStoppedon") = CType(.Items(i).FindControl("hdnABStoppedon"), HtmlInputHidden).Value
                            dr("noofdays") = CType(.Items(i).FindControl("hdnABnoofdays"), HtmlInputHidden).Value
                            dr("Saved") = CType(.Items(i).FindControl("hidABSaved"), HtmlInputHidden).Value
                            dr("Edited") = CType(.Items(i).FindControl("hidABEdited"), HtmlInputHidden).Value
                            If e.CommandArgument = CType(.Items(i).FindControl("hidABItemSlno"), HtmlInputHidden).Value And CType(.Items(i).FindControl("hidABSaved"), HtmlInputHidden).Value = 1 Then
                                dr("Removed") = 1
                            Else
                                dr("Removed") = CType(.Items(i).FindControl("hidABRemoved"), HtmlInputHidden).Value
                            End If

                            dr("ItemSlno") = _slno
                            _itemslno = CInt(dr("ItemSlno"))
                            _dtitems.Rows.Add(dr)
                        End If
                    Next
                End With
                _genFun.RunScript(Me, "SetDatepicker();")
                RunScript("$('#tabs').tabs();Setwindow();", True)
                _genFun.RunScript(Me, "Setwindow();", True)
                ViewState("Added") = "Y"
                RunScript("$('#btnclose').hide();", True)
                RunScript("$('#btnPrint').hide();", True)
                _dtitems.AcceptChanges()
                RptAntibiotic.DataSource = _dtitems
                RptAntibiotic.DataBind()
                RunScript("$('#tabs').tabs({ active: '1' });")
                ' After DataBind the entry row is a new control instance, so it is looked up again
                ' before focusing the date input.
                Dim _row As Control = RptAntibiotic.Controls(RptAntibiotic.Controls.Count - 1).Controls(0)
                _row.FindControl("txtABdate").Focus()
            ' Blanks the four antibiotic entry inputs. Any pending edit recorded in
            ' hidABFootItemSlno and hdnMode stays in place.
            Case "ClearItem"
                With RptAntibiotic.Controls(RptAntibiotic.Controls.Count - 1).Controls(0)

                    CType(.FindControl("txtABdate"), HtmlInputText).Value = ""
                    CType(.FindControl("txtABStartedon"), HtmlInputText).Value = ""
                    CType(.FindControl("txtABstoppedon"), HtmlInputText).Value = ""
                    CType(.FindControl("txtABnoofdays"), HtmlInputText).Value = ""


                End With
                _genFun.RunScript(Me, "SetDatepicker();")
                RunScript("$('#tabs').tabs();Setwindow();", True)
                _genFun.RunScript(Me, "Setwindow();", True)
                RunScript("$('#tabs').tabs({ active: '1' });")
                RunScript("$('#btnclose').hide();", True)
                RunScript("$('#btnPrint').hide();", True)
        End Select
    End Sub

    ''' <summary>
    ''' ViewRow opens a stored form from the list: it hides the list, shows the tabs, loads the form
    ''' and its grids by the row's serial, and switches the page to mode 'E'.
    ''' </summary>
    Protected Sub RptClabsi_ItemCommand(source As Object, e As RepeaterCommandEventArgs) Handles RptClabsi.ItemCommand

        Dim slno As String
        Select Case e.CommandName
            Case "ViewRow"

                slno = e.CommandArgument.ToString()

                divprevious.Visible = False
                tabs.Visible = True
                RptClabsi.Visible = False
                hdnslno.Value = slno.Trim
                LoadClabsiFormDetails(slno)
                RunScript("$('#btnclose').hide();", True)
                ' Set after loading, so the next save passes 'E' to the BLL together with the
                ' CFNSLNO that LoadClabsiFormDetails placed in hdncfnslno.
                hdnedit.Value = "E"
                _genFun.RunScript(Me, "Setwindow();", True)
        End Select
    End Sub

    ''' <summary>
    ''' Rows marked Removed=1 are hidden rather than dropped. They stay in the repeater's Items, so
    ''' SaveClabsiFormDetails still reads them and sends their removal flag.
    ''' </summary>
    Protected Sub RptClabsidetl_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles RptClabsidetl.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            If CType(e.Item.FindControl("hidRemoved"), HtmlInputHidden).Value = 1 Then
                e.Item.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same hiding rule for antibiotic rows, based on hidABRemoved.
    ''' </summary>
    Protected Sub RptAntibiotic_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles RptAntibiotic.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then
            If CType(e.Item.FindControl("hidABRemoved"), HtmlInputHidden).Value = 1 Then
                e.Item.Visible = False
            End If
        End If
    End Sub

End Class
