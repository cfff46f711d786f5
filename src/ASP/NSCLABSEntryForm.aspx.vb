' Builds and renders the control tree of a data-entry page titled "CENTRAL-LINE ASSOCIATED BLOOD
' STREAM INFECTION", on top of the NS_NSCLABSEntryForm base class, which receives a reference to
' each named control. FrameworkInitialize points the page at a shared string resource.
' __BuildControlTree then puts together the head, the form, a script manager, an update panel and
' three repeaters, calling one builder per control; each builder returns a configured instance
' that its parent adds in document order. Repeater item templates attach DataBinding handlers that
' copy columns of the bound row into literal text, hidden inputs and button command arguments, so
' those values exist only after code calls DataBind. Static markup comes from inline literals or
' from consecutive slices of the shared resource, and the head's render delegate writes three
' request values into inline script between two such slices.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' Page class that inherits NS_NSCLABSEntryForm. Each builder below stores its new control in a
    ''' field of that base class (Head1, ScriptManager1, tabs, RptClabsidetl, RptAntibiotic,
    ''' RptClabsi, btnSave and the others), so code in the base class can read and change controls
    ''' created here. A field assignment only compiles if the base class declares a field of the
    ''' same name and a compatible type. Controls created inside repeater templates get no such
    ''' field and are reachable only through the repeater items.
    ''' </summary>
    Public Class ns_nsclabsentryform_aspx
        Inherits Global.NS_NSCLABSEntryForm

        ''' <summary>
        ''' Shared across every instance of the page in the application domain. It is set after the
        ''' first constructor has loaded the string resource and built the dependency list, and from
        ''' then on later instances reuse those two shared values instead of loading them again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Handle to the page's block of static markup text. It is read once and passed to
        ''' SetStringResourcePointer in FrameworkInitialize, and every
        ''' CreateResourceBasedLiteralControl and WriteUTF8ResourceString call below reads an
        ''' offset-and-length slice of it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the markup file and its code file. FrameworkInitialize attaches it to
        ''' each instance so that the framework treats a change to either file as making this page
        ''' type out of date.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' The base constructor must run first so that the properties set next exist on a fully
            ' constructed page.
            MyBase.New()
            ' Records the page's application-relative location. The framework uses it as the base
            ' when it resolves paths for this page, so it must match where the markup file really
            ' lives.
            Me.AppRelativeVirtualPath = "~/NS/NSCLABSEntryForm.aspx"
            ' Only the first instance loads the resource and builds the dependency list. Every
            ' later instance skips this block and uses the shared fields as they already stand.
            If Not __initialized Then
                ' Reads the page's static text block once. Every later slice offset in this class
                ' refers to positions within this value.
                __stringResource = Me.ReadStringResource()
                ' A VB array declared with upper bound 1 has two elements, index 0 and index 1,
                ' one per dependent file.
                Dim dependencies(1) As String
                dependencies(0) = "~/NS/NSCLABSEntryForm.aspx"
                dependencies(1) = "~/NS/NSCLABSEntryForm.aspx.vb"
                ' Converts the plain path list into the wrapped form that
                ' AddWrappedFileDependencies expects in FrameworkInitialize.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set last so that a failure above leaves the flag False, and the next constructor
                ' tries the load again.
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based event wiring. Methods such as Page_Load in the base
        ''' class are not hooked up just because of their names, and must be attached with Handles
        ''' or AddHandler or they never run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlTitle
            ' The title element holds one literal child. The same heading text appears again in
            ' the TitleDisplay div inside the form, so changing the page heading means changing
            ' both places.
            Dim ctrl As New HtmlTitle()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("CENTRAL-LINE ASSOCIATED BLOOD STREAM INFECTION"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim ctrl As New HtmlLink()
            ' The stylesheet path is relative to the page's folder, so moving the page to another
            ' folder changes which file this link resolves to.
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            ' HtmlLink exposes only Href as a typed property, so rel and any other attributes are
            ' set through IAttributeAccessor and are written out exactly as given.
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRStyle.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            ' Unlike the first two links, this one also carries type="text/css"; otherwise it is
            ' built the same way.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../css/EMRPatientRecord.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim ctrl As New HtmlLink()
            ' The date-time picker stylesheet styles the inputs that carry the clsDate class in
            ' the body.
            ctrl.Href = "../CSS/jquery.datetimepicker.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../CSS/jquery-DT-pagination.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As HtmlLink
            Dim ctrl As New HtmlLink()
            ctrl.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            ' Because this is an HtmlHead, Page.Header refers to it. Code in the base class that
            ' sets Page.Title or adds header controls therefore changes this element.
            Dim ctrl As New HtmlHead("head")
            ' Stores the head in the base class field before the children are added, so base code
            ' sees the same instance that renders.
            Me.Head1 = ctrl
            ctrl.ID = "Head1"
            ' The order of the AddParsedSubObject calls below fixes the child indexes: title at 0,
            ' then the seven links at 1 to 7 in the order added. __RenderHead1 addresses the
            ' children by these indexes.
            Dim titleCtrl As HtmlTitle = Me.__BuildControl__control2()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(titleCtrl)
            Dim link1 As HtmlLink = Me.__BuildControl__control3()
            parser.AddParsedSubObject(link1)
            Dim link2 As HtmlLink = Me.__BuildControl__control4()
            parser.AddParsedSubObject(link2)
            Dim link3 As HtmlLink = Me.__BuildControl__control5()
            parser.AddParsedSubObject(link3)
            Dim link4 As HtmlLink = Me.__BuildControl__control6()
            parser.AddParsedSubObject(link4)
            Dim link5 As HtmlLink = Me.__BuildControl__control7()
            parser.AddParsedSubObject(link5)
            Dim link6 As HtmlLink = Me.__BuildControl__control8()
            parser.AddParsedSubObject(link6)
            ' The eighth link child, index 7, is the last child that __RenderHead1 renders. A
            ' ninth child added here would not appear in the output unless the render delegate
            ' also rendered it.
            Dim link7 As HtmlLink = Me.__BuildControl__control9()
            parser.AddParsedSubObject(link7)
            ' A render delegate replaces the head's normal child rendering. The head writes its
            ' own tag, and __RenderHead1 decides what appears inside it and in what order, which
            ' lets resource text and request values sit between child controls.
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderHead1))
            Return ctrl
        End Function

        ''' <summary>
        ''' Writes the inner content of the head. It renders the title and first five links, then a
        ''' resource slice, then the last two links, then more resource text with three request
        ''' values spliced in. The indexes assume exactly the child order built in
        ''' __BuildControlHead1: inserting, removing or reordering a head child shifts them, and a
        ''' control past index 7 is silently left out.
        ''' </summary>
        Private Sub __RenderHead1(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            parameterContainer.Controls(0).RenderControl(writer)
            parameterContainer.Controls(1).RenderControl(writer)
            parameterContainer.Controls(2).RenderControl(writer)
            parameterContainer.Controls(3).RenderControl(writer)
            parameterContainer.Controls(4).RenderControl(writer)
            parameterContainer.Controls(5).RenderControl(writer)
            ' First resource slice, offset 0 and length 815, written between the fifth link (index
            ' 5) and the sixth (index 6). The last argument marks the text as plain ASCII for the
            ' writer.
            Me.WriteUTF8ResourceString(writer, 0, 815, True)
            parameterContainer.Controls(6).RenderControl(writer)
            parameterContainer.Controls(7).RenderControl(writer)
            ' The second slice starts at 815, exactly where the first ended, and runs 1907
            ' characters to 2722. It ends inside a single-quoted script string, which the next
            ' writes continue.
            Me.WriteUTF8ResourceString(writer, 815, 1907, True)
            ' The patient value is written inside a single-quoted script string literal.
            ' JavaScriptStringEncode turns quotes, backslashes and control characters in the value
            ' into escape sequences so they stay inside the literal, and a missing parameter, for
            ' which Request returns Nothing, is written as an empty string.
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("Pt_NO")))
            ' Closes the current single-quoted literal, appends a double-quoted "&DoCode=" and
            ' opens a new single-quoted literal, so the script joins the pieces into one query
            ' string. For Pt_NO=123, DoCode=D1 and IpNo=9 the output reads 123' + "&DoCode=" +
            ' 'D1' + "&IP_NO=" + '9, and the surrounding resource text supplies the quote before
            ' 123 and the one after 9.
            writer.Write("' + ""&DoCode="" + '")
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("DoCode")))
            writer.Write("' + ""&IP_NO="" + '")
            ' The request key read here is IpNo, while the query-string name written into the
            ' script is IP_NO, so the value reaches the script under a different name than it
            ' arrived with.
            writer.Write(System.Web.HttpUtility.JavaScriptStringEncode(Request("IpNo")))
            ' The final head slice starts at 2722 (815 + 1907) and runs 6461 characters to 9183,
            ' which is exactly where the first repeater header slice begins. The resource is laid
            ' out as one run of consecutive slices in document order.
            Me.WriteUTF8ResourceString(writer, 2722, 6461, True)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            ' The script manager is added to the form before the update progress and update panel,
            ' because those controls require a ScriptManager that appears earlier in the page than
            ' they do.
            Dim ctrl As New ScriptManager()
            Me.ScriptManager1 = ctrl
            ctrl.ID = "ScriptManager1"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' Fixed markup shown as the progress indicator. It is placed inside whatever container
            ' the UpdateProgress creates when it instantiates its template.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress1() As UpdateProgress
            ' No AssociatedUpdatePanelID is set, so this indicator responds to asynchronous
            ' postbacks from any update panel on the page, including the save trigger.
            Dim ctrl As New UpdateProgress()
            Me.updateProgress1 = ctrl
            ' CompiledTemplateBuilder wraps the builder method, so the progress markup is created
            ' only when the UpdateProgress instantiates its template, not when this control is
            ' built.
            ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            ctrl.ID = "updateProgress1"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnedit() As HtmlInputHidden
            ' Hidden inputs round-trip a value through the browser: whatever client script or
            ' server code puts in Value is posted back with the form and is readable from the base
            ' class field on the next request.
            Dim ctrl As New HtmlInputHidden()
            Me.hdnedit = ctrl
            ' The type attribute is set explicitly as well as being implied by HtmlInputHidden, so
            ' the rendered tag always says type="hidden".
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnedit"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdnslno = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnslno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidclabsislno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidclabsislno = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidclabsislno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdncfnslno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hdncfnslno = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdncfnslno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDiagnosis() As HtmlTextArea
            ' Multi-line free-text field. Its maxlength attribute of 4000 limits typing in the
            ' browser, and the server does not shorten posted text here.
            Dim ctrl As New HtmlTextArea()
            Me.txtDiagnosis = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDiagnosis"
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "4000")
            ' Fixed 65px height with the resize handle off; overflow-y auto adds a scrollbar only
            ' once the text is taller than the box.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70%; height: 65px; resize: none; overflow-y: auto;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDeviceInsertdate() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtDeviceInsertdate = ctrl
            ' Readonly stops the user from typing, but unlike a disabled field a readonly input is
            ' still posted with the form. Its value can therefore be filled by client script, such
            ' as a picker bound to the clsDate class, and read on the server.
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            ' The placeholder shows the day-first, 12-hour text format that this field is expected
            ' to hold. No server parsing happens here, so any code that reads the value has to
            ' agree with this format.
            CType(ctrl, IAttributeAccessor).SetAttribute("placeholder", "dd/mm/yyyy hh:mm:ss tt")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDeviceInsertdate"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDate")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDeviceInsertpalce() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtDeviceInsertpalce = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtDeviceInsertpalce"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%;")
            ' MaxLength renders as a maxlength attribute of 100, a browser-side limit only.
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtcentrallinedays() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtcentrallinedays = ctrl
            ' On each key press the page's numOnly script function runs with the event, and
            ' returning its result lets a false result cancel the key, so only keys it accepts
            ' reach the field.
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numOnly(event);")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtcentrallinedays"
            ' With at most 6 characters, the largest value that can be typed is 999999.
            ctrl.MaxLength = 6
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtdateofevent() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            Me.txtdateofevent = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtdateofevent"
            ctrl.MaxLength = 4
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 25%;")
            ' Shares the clsDate class with the other date inputs, so any script or style keyed on
            ' that class treats this field the same way.
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "clsDate")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtHistory() As HtmlTextArea
            Dim ctrl As New HtmlTextArea()
            Me.txtHistory = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtHistory"
            CType(ctrl, IAttributeAccessor).SetAttribute("maxlength", "4000")
            ' Same 4000-character browser limit as the diagnosis box, but taller (230px) and with
            ' no overflow rule set.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 70%; resize: none; height: 230px;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnMode() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ' Mode flag carried between client and server. It has no initial value, so it posts an
            ' empty string until something sets it.
            Me.hdnMode = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnMode"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' Header of the detail repeater: one resource slice at offset 9183 (where the head's
            ' last slice ended) with length 2205, ending at 11388, where this repeater's footer
            ' slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9183, 2205, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As DataBoundLiteralControl
            ' Holds two static strings and one bound string and renders them as static 0, bound 0,
            ' static 1. Static 0 opens the row and its first 1%-wide cell, the bound string is the
            ' row number, and static 1 closes that cell and opens the 24%-wide date cell.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ' TemplateControl is set to the page so the control resolves paths and the DataBinding
            ' handler against this page, even though it lives inside a repeater item.
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                    <tr>" & vbCrLf & "                                                        <td style=""width: 1%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                        </td>" & vbCrLf & vbCrLf & "                                                        <td style=""width: 24%;"">" & vbCrLf & "                                                            ")
            ' The handler runs only when DataBind reaches this control. On a postback without
            ' DataBind the repeater rebuilds its items from view state and the row number is
            ' restored from view state instead of being recomputed.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control14
            Return ctrl
        End Function

        ''' <summary>
        ''' Fills the row-number slot. ItemIndex counts from 0 within the item template, so the
        ''' first data row shows "1", the second "2", and so on. Header and footer never use this
        ''' template, so ItemIndex here is never negative.
        ''' </summary>
        Public Sub __DataBind__control14(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer must be the RepeaterItem itself, so this control has to stay a
            ' direct part of the item template. Wrapping it in another naming container would make
            ' the cast fail.
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Every row gets an input with this ID. That causes no clash, because each
            ' RepeaterItem is a naming container and prefixes the IDs of its children.
            ctrl.ID = "hdnItemId"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control15
            Return ctrl
        End Function

        Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Stores the same 1-based number as the visible row number, so the posted form carries
            ' each row's position.
            target.Value = System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Static 0 and static 1 are only whitespace, so this control adds nothing but the date
            ' text inside the cell opened by the row-number literal.
            ctrl.SetStaticString(0, vbCrLf & "                                                            " & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                               ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control16
            Return ctrl
        End Function

        Public Sub __DataBind__control16(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The date column is converted with the current culture: a DateTime value comes out in
            ' the culture's default format, and a null or DBNull value becomes an empty string.
            ' item.DataItem is indexed by name late-bound, so the bound rows must expose a column
            ' called clabsidetldate or binding throws.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("clabsidetldate"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnclabsidate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control17
            Return ctrl
        End Function

        Public Sub __DataBinding__control17(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Copies the same date into a hidden input so that it goes back with the posted form,
            ' where the visible literal text would not.
            target.Value = System.Convert.ToString(item.DataItem("clabsidetldate"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Static 0 closes the date cell and opens an 11%-wide cell. The TLC value and then
            ' several hidden inputs, up to the next bound literal, all sit inside that one cell.
            ctrl.SetStaticString(0, vbCrLf & "                                                        " & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control18
            Return ctrl
        End Function

        Public Sub __DataBind__control18(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Visible TLC value of the row, converted with the current culture; a null value
            ' renders as nothing.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("TLC"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidSaved"
            ' Hidden per-row copy of the Saved column, so the value travels with the posted form
            ' and can be read back row by row through the item's controls.
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control19
            Return ctrl
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Copies Saved as text; a missing value becomes an empty string, not "False" or "0".
            target.Value = System.Convert.ToString(item.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidRemoved"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control20
            Return ctrl
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Per-row copy of the Removed column, carried in the posted form the same way.
            target.Value = System.Convert.ToString(item.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidEdited"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control21
            Return ctrl
        End Function

        Public Sub __DataBinding__control21(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Per-row copy of the Edited column.
            target.Value = System.Convert.ToString(item.DataItem("Edited"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnCount"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Per-row copy of the Count column. Every row carries its own copy of this value
            ' rather than the page holding a single one.
            target.Value = System.Convert.ToString(item.DataItem("Count"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidItemSlno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Per-row ItemSlno. The same value becomes the CommandArgument of the row's edit and
            ' delete buttons.
            target.Value = System.Convert.ToString(item.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnTLC"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden copy of TLC, next to the visible value written by the literal that opens this
            ' cell.
            target.Value = System.Convert.ToString(item.DataItem("TLC"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Static 0 closes the TLC cell and opens the 11%-wide fever cell. The same pattern
            ' repeats for specimen and culture report.
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control25
            Return ctrl
        End Function

        Public Sub __DataBind__control25(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Visible Fever text for the row.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("Fever"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnfever"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return ctrl
        End Function

        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden copy of Fever, posted back with the row.
            target.Value = System.Convert.ToString(item.DataItem("Fever"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control27
            Return ctrl
        End Function

        Public Sub __DataBind__control27(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Visible Specimen text for the row.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("Specimen"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnspecimen"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
            Return ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden copy of Specimen.
            target.Value = System.Convert.ToString(item.DataItem("Specimen"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control29
            Return ctrl
        End Function

        Public Sub __DataBind__control29(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Visible CultureReport text for the row.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("CultureReport"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnculturereport"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control30
            Return ctrl
        End Function

        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden copy of CultureReport.
            target.Value = System.Convert.ToString(item.DataItem("CultureReport"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ' Applies the theme's stylesheet skin, if the page has one, before the properties
            ' below are set, so the explicit settings here win over the skin.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Edit.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ' Clicking posts back, and the Command event bubbles up to the repeater's ItemCommand
            ' with CommandName "EditRow" and this row's CommandArgument. Both the detail and
            ' antibiotic repeaters use the same command names, so handlers tell the lists apart by
            ' which repeater raised the event.
            ctrl.CommandName = "EditRow"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgEdit"
            ctrl.ToolTip = "Edit Item"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control31
            Return ctrl
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The argument is the row's ItemSlno as text. A null ItemSlno gives the handler an
            ' empty argument.
            target.CommandArgument = System.Convert.ToString(item.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imgDelete"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Clear")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px; cursor: pointer;")
            ctrl.CssClass = "NewButton"
            ctrl.ImageUrl = "../Img/Clear.png"
            ctrl.ToolTip = "Delete Row"
            ' "DeleteRow" goes through the same ItemCommand route as EditRow, with the same
            ' ItemSlno argument.
            ctrl.CommandName = "DeleteRow"
            ctrl.Visible = True
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Same ItemSlno argument as the edit button, so both commands identify a row by the
            ' same key.
            target.CommandArgument = System.Convert.ToString(item.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal container As Control)
            ' Builds one detail row in document order. The static strings of the bound literals
            ' open and close the table cells around the hidden inputs, so the builder call order
            ' is what keeps the row's markup balanced: 1% number cell, 24% date cell, four 11%
            ' cells, two 5px button cells. The plain whitespace literals only format the output.
            Dim rowNumberLiteral As DataBoundLiteralControl = Me.__BuildControl__control14()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(rowNumberLiteral)
            Dim ctlHdnItemId As HtmlInputHidden = Me.__BuildControl__control15()
            parser.AddParsedSubObject(ctlHdnItemId)
            Dim clabsiDateLiteral As DataBoundLiteralControl = Me.__BuildControl__control16()
            parser.AddParsedSubObject(clabsiDateLiteral)
            Dim ctlHdnclabsidate As HtmlInputHidden = Me.__BuildControl__control17()
            parser.AddParsedSubObject(ctlHdnclabsidate)
            Dim tlcLiteral As DataBoundLiteralControl = Me.__BuildControl__control18()
            parser.AddParsedSubObject(tlcLiteral)
            Dim ctlHidSaved As HtmlInputHidden = Me.__BuildControl__control19()
            parser.AddParsedSubObject(ctlHidSaved)
            ' Whitespace only; it keeps the hidden inputs on separate lines in the rendered cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidRemoved As HtmlInputHidden = Me.__BuildControl__control20()
            parser.AddParsedSubObject(ctlHidRemoved)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidEdited As HtmlInputHidden = Me.__BuildControl__control21()
            parser.AddParsedSubObject(ctlHidEdited)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                           " & vbCrLf & "                                                             "))
            Dim ctlHdnCount As HtmlInputHidden = Me.__BuildControl__control22()
            parser.AddParsedSubObject(ctlHdnCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                            "))
            Dim ctlHidItemSlno As HtmlInputHidden = Me.__BuildControl__control23()
            parser.AddParsedSubObject(ctlHidItemSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHdnTLC As HtmlInputHidden = Me.__BuildControl__control24()
            parser.AddParsedSubObject(ctlHdnTLC)
            Dim feverLiteral As DataBoundLiteralControl = Me.__BuildControl__control25()
            parser.AddParsedSubObject(feverLiteral)
            Dim ctlHdnfever As HtmlInputHidden = Me.__BuildControl__control26()
            parser.AddParsedSubObject(ctlHdnfever)
            Dim specimenLiteral As DataBoundLiteralControl = Me.__BuildControl__control27()
            parser.AddParsedSubObject(specimenLiteral)
            Dim ctlHdnspecimen As HtmlInputHidden = Me.__BuildControl__control28()
            parser.AddParsedSubObject(ctlHdnspecimen)
            Dim cultureReportLiteral As DataBoundLiteralControl = Me.__BuildControl__control29()
            parser.AddParsedSubObject(cultureReportLiteral)
            Dim ctlHdnculturereport As HtmlInputHidden = Me.__BuildControl__control30()
            parser.AddParsedSubObject(ctlHdnculturereport)
            ' Closes the last data cell and opens the 5px cell that holds the edit button.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 5px;"">" & vbCrLf & "                                                            "))
            Dim ctlImgEdit As ImageButton = Me.__BuildControl__control31()
            parser.AddParsedSubObject(ctlImgEdit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 5px;"">" & vbCrLf & "                                                            "))
            Dim ctlImgDelete As ImageButton = Me.__BuildControl__control32()
            parser.AddParsedSubObject(ctlImgDelete)
            ' Closes the delete cell and the row. Each data item therefore adds exactly one table
            ' row.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtclabsidetldate"
            ' Footer entry field for a new detail date. It shares clsDate with the other date
            ' inputs and is readonly, so its value comes from script, yet it is still posted.
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 clsDate")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' This ID differs from txtclabsidetldate only in case and wording. Code that finds
            ' footer controls by ID has to use the exact string.
            ctrl.ID = "Txtclabsidate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootClabsidate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Footer TLC entry, limited in the browser to 6 characters and filtered by numOnly on
            ' key press, like the main central-line days field.
            ctrl.ID = "txtTLC"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numOnly(event);")
            ctrl.MaxLength = 6
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidTLC"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Hidden input with a plain numbered ID, placed in the TLC cell of the footer.
            ctrl.ID = "Hidden2"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtFever"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            ' Fever, specimen and culture-report footer fields each allow up to 100 characters in
            ' the browser.
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidfever"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtSpecimen"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidspecimen"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtcultureReport"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            ctrl.MaxLength = 100
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidcultureReport"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/OK.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ' Footer add button. It has no DataBinding handler, so its CommandArgument stays
            ' empty. In ItemCommand, e.Item is the footer item, and FindControl on it reaches the
            ' footer inputs above by their IDs.
            ctrl.CommandName = "AddItem"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgAdd"
            ctrl.ToolTip = "Add Item"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootItemSlno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnFootItemCount"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Clear.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;")
            ' "ClearItem" also reaches ItemCommand from the footer item with an empty argument.
            ctrl.CommandName = "ClearItem"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgclear"
            ctrl.ToolTip = "Clear Item"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' Footer slice at offset 11388 (9183 + 2205) with length 325, ending at 11713, where
            ' the antibiotic header slice begins. It opens the footer markup before the first
            ' input.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11388, 325, True))
            Dim ctlTxtclabsidetldate As HtmlInputText = Me.__BuildControl__control34()
            parser.AddParsedSubObject(ctlTxtclabsidetldate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlTxtclabsidate As HtmlInputHidden = Me.__BuildControl__control35()
            parser.AddParsedSubObject(ctlTxtclabsidate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidFootClabsidate As HtmlInputHidden = Me.__BuildControl__control36()
            parser.AddParsedSubObject(ctlHidFootClabsidate)
            ' Closes the footer date cell and opens an 11%-wide TLC cell, matching the widths of
            ' the data rows above.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            "))
            Dim ctlTxtTLC As HtmlInputText = Me.__BuildControl__control37()
            parser.AddParsedSubObject(ctlTxtTLC)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidTLC As HtmlInputHidden = Me.__BuildControl__control38()
            parser.AddParsedSubObject(ctlHidTLC)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidden2 As HtmlInputHidden = Me.__BuildControl__control39()
            parser.AddParsedSubObject(ctlHidden2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            "))
            Dim ctlTxtFever As HtmlInputText = Me.__BuildControl__control40()
            parser.AddParsedSubObject(ctlTxtFever)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidfever As HtmlInputHidden = Me.__BuildControl__control41()
            parser.AddParsedSubObject(ctlHidfever)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            "))
            Dim ctlTxtSpecimen As HtmlInputText = Me.__BuildControl__control42()
            parser.AddParsedSubObject(ctlTxtSpecimen)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidspecimen As HtmlInputHidden = Me.__BuildControl__control43()
            parser.AddParsedSubObject(ctlHidspecimen)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            "))
            Dim ctlTxtcultureReport As HtmlInputText = Me.__BuildControl__control44()
            parser.AddParsedSubObject(ctlTxtcultureReport)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidcultureReport As HtmlInputHidden = Me.__BuildControl__control45()
            parser.AddParsedSubObject(ctlHidcultureReport)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & vbCrLf & vbCrLf & "                                                        <td style=""width: 5px;"">" & vbCrLf & "                                                            "))
            Dim ctlImgAdd As ImageButton = Me.__BuildControl__control46()
            parser.AddParsedSubObject(ctlImgAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 5px;"">" & vbCrLf & "                                                            "))
            Dim ctlHidFootItemSlno As HtmlInputHidden = Me.__BuildControl__control47()
            parser.AddParsedSubObject(ctlHidFootItemSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                             "))
            Dim ctlHdnFootItemCount As HtmlInputHidden = Me.__BuildControl__control48()
            parser.AddParsedSubObject(ctlHdnFootItemCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlImgclear As ImageButton = Me.__BuildControl__control49()
            parser.AddParsedSubObject(ctlImgclear)
            ' Closes the footer row and the table. The markup that opens the table comes from the
            ' header slice, so header, items and footer must stay in one repeater for the table to
            ' balance.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                    </table>" & vbCrLf & "                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRptClabsidetl() As Repeater
            ' Repeater for the detail list. It has no DataSource here, so it renders nothing until
            ' code binds it.
            Dim ctrl As New Repeater()
            Me.RptClabsidetl = ctrl
            ' The header is built once, the item template once per data row, and the footer once,
            ' when the repeater creates its items on DataBind. On a postback the repeater rebuilds
            ' the same number of items from view state without calling the DataBinding handlers.
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control33))
            ctrl.ID = "RptClabsidetl"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' Antibiotic header slice at offset 11713 with length 2033, ending at 13746, where the
            ' antibiotic footer slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11713, 2033, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As DataBoundLiteralControl
            ' Same layout as the detail row-number literal: static 0 opens the row and the 1%
            ' cell, the bound string is the row number, and static 1 opens the 24% cell.
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                    <tr>" & vbCrLf & "                                                        <td style=""width: 1%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                        </td>" & vbCrLf & vbCrLf & "                                                        <td style=""width: 24%;"">" & vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control52
            Return ctrl
        End Function

        Public Sub __DataBind__control52(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' ItemIndex 0 shows as "1", so numbering restarts at 1 in each repeater.
            target.SetDataBoundString(0, System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Per-row position in the antibiotic list. The ID differs from the detail list's
            ' hdnItemId, so the two lists' fields can be told apart by ID.
            ctrl.ID = "hdnABItemId"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control53
            Return ctrl
        End Function

        Public Sub __DataBinding__control53(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                           " & vbCrLf & "                                                             ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control54
            Return ctrl
        End Function

        Public Sub __DataBind__control54(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' ABDate is shown in the 24% cell using the current culture's format. The ABDate,
            ' ABStartedon, ABStoppedon and Noofdays columns must exist in the bound data or
            ' binding throws.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("ABDate"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnAntibioticDate"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control55
            Return ctrl
        End Function

        Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden copy of ABDate, posted back with the row.
            target.Value = System.Convert.ToString(item.DataItem("ABDate"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control56() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Closes the date cell and opens an 11%-wide cell, where the start date and the row's
            ' state inputs are written.
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control56
            Return ctrl
        End Function

        Public Sub __DataBind__control56(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Visible start date of the row.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("ABStartedon"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidABSaved"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control57
            Return ctrl
        End Function

        Public Sub __DataBinding__control57(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' This reads the same Saved column name as the detail list, so both data sources must
            ' supply Saved, Removed, Edited, ItemSlno and Count.
            target.Value = System.Convert.ToString(item.DataItem("Saved"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidABRemoved"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control58
            Return ctrl
        End Function

        Public Sub __DataBinding__control58(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Per-row Removed copy for the antibiotic list.
            target.Value = System.Convert.ToString(item.DataItem("Removed"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidABEdited"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control59
            Return ctrl
        End Function

        Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Per-row Edited copy for the antibiotic list.
            target.Value = System.Convert.ToString(item.DataItem("Edited"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidABItemSlno"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control60
            Return ctrl
        End Function

        Public Sub __DataBinding__control60(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' ItemSlno of the antibiotic row; the row's edit and delete buttons use it as their
            ' argument.
            target.Value = System.Convert.ToString(item.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control61() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnABCount"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control61
            Return ctrl
        End Function

        Public Sub __DataBinding__control61(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Per-row Count copy for the antibiotic list.
            target.Value = System.Convert.ToString(item.DataItem("Count"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control62() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnABStartedon"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control62
            Return ctrl
        End Function

        Public Sub __DataBinding__control62(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden copy of the start date, placed after the state inputs in the same cell as the
            ' visible start date.
            target.Value = System.Convert.ToString(item.DataItem("ABStartedon"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Static 0 closes the start-date cell and opens the 11%-wide stop-date cell.
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                          " & vbCrLf & "                                                              ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control63
            Return ctrl
        End Function

        Public Sub __DataBind__control63(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Visible stop date; a null value renders empty.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("ABStoppedon"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnABStoppedon"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control64
            Return ctrl
        End Function

        Public Sub __DataBinding__control64(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden copy of the stop date.
            target.Value = System.Convert.ToString(item.DataItem("ABStoppedon"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            ")
            ctrl.SetStaticString(1, vbCrLf & "                                                            ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control65
            Return ctrl
        End Function

        Public Sub __DataBind__control65(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Visible day count text as it comes from Noofdays; nothing here computes it from the
            ' start and stop dates.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("Noofdays"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnABnoofdays"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control66
            Return ctrl
        End Function

        Public Sub __DataBinding__control66(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden copy of Noofdays.
            target.Value = System.Convert.ToString(item.DataItem("Noofdays"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Edit.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ctrl.CommandName = "EditRow"
            ctrl.CssClass = "NewButton"
            ' Same ID, command name and argument column as the detail list's edit button. The
            ' repeater that raises ItemCommand is what separates the two.
            ctrl.ID = "imgEdit"
            ctrl.ToolTip = "Edit Item"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control67
            Return ctrl
        End Function

        Public Sub __DataBinding__control67(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(item.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imgDelete"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "Clear")
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 0px; cursor: pointer;")
            ctrl.CssClass = "NewButton"
            ctrl.ImageUrl = "../Img/Clear.png"
            ctrl.ToolTip = "Delete Row"
            ' DeleteRow with ItemSlno, as in the detail list.
            ctrl.CommandName = "DeleteRow"
            ctrl.Visible = True
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control68
            Return ctrl
        End Function

        Public Sub __DataBinding__control68(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.CommandArgument = System.Convert.ToString(item.DataItem("ItemSlno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control51(ByVal container As Control)
            ' Builds one antibiotic row: number cell, 24% date cell, then 11% cells for start
            ' date, stop date and day count, then two 5px button cells. As in the detail row, the
            ' static strings of the bound literals supply the cell boundaries, so the call order
            ' matters.
            Dim rowNumberLiteral As DataBoundLiteralControl = Me.__BuildControl__control52()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(rowNumberLiteral)
            Dim ctlHdnABItemId As HtmlInputHidden = Me.__BuildControl__control53()
            parser.AddParsedSubObject(ctlHdnABItemId)
            Dim abDateLiteral As DataBoundLiteralControl = Me.__BuildControl__control54()
            parser.AddParsedSubObject(abDateLiteral)
            Dim ctlHdnAntibioticDate As HtmlInputHidden = Me.__BuildControl__control55()
            parser.AddParsedSubObject(ctlHdnAntibioticDate)
            Dim abStartedonLiteral As DataBoundLiteralControl = Me.__BuildControl__control56()
            parser.AddParsedSubObject(abStartedonLiteral)
            Dim ctlHidABSaved As HtmlInputHidden = Me.__BuildControl__control57()
            parser.AddParsedSubObject(ctlHidABSaved)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidABRemoved As HtmlInputHidden = Me.__BuildControl__control58()
            parser.AddParsedSubObject(ctlHidABRemoved)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidABEdited As HtmlInputHidden = Me.__BuildControl__control59()
            parser.AddParsedSubObject(ctlHidABEdited)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            " & vbCrLf & "                                                            "))
            Dim ctlHidABItemSlno As HtmlInputHidden = Me.__BuildControl__control60()
            parser.AddParsedSubObject(ctlHidABItemSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                             "))
            Dim ctlHdnABCount As HtmlInputHidden = Me.__BuildControl__control61()
            parser.AddParsedSubObject(ctlHdnABCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                           " & vbCrLf & "                                                             "))
            Dim ctlHdnABStartedon As HtmlInputHidden = Me.__BuildControl__control62()
            parser.AddParsedSubObject(ctlHdnABStartedon)
            Dim abStoppedonLiteral As DataBoundLiteralControl = Me.__BuildControl__control63()
            parser.AddParsedSubObject(abStoppedonLiteral)
            Dim ctlHdnABStoppedon As HtmlInputHidden = Me.__BuildControl__control64()
            parser.AddParsedSubObject(ctlHdnABStoppedon)
            Dim noofdaysLiteral As DataBoundLiteralControl = Me.__BuildControl__control65()
            parser.AddParsedSubObject(noofdaysLiteral)
            Dim ctlHdnABnoofdays As HtmlInputHidden = Me.__BuildControl__control66()
            parser.AddParsedSubObject(ctlHdnABnoofdays)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 5px;"">" & vbCrLf & "                                                            "))
            Dim ctlImgEdit As ImageButton = Me.__BuildControl__control67()
            parser.AddParsedSubObject(ctlImgEdit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 5px;"">" & vbCrLf & "                                                            "))
            Dim ctlImgDelete As ImageButton = Me.__BuildControl__control68()
            parser.AddParsedSubObject(ctlImgDelete)
            ' Closes the row; each bound antibiotic item adds one table row.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Footer entry for a new antibiotic date; readonly, class clsDate, and still posted.
            ctrl.ID = "txtABdate"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 clsDate")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidFootABdate"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Footer start date, built the same way as the footer date field.
            ctrl.ID = "txtABStartedon"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 clsDate")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnFootABstartedon"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Footer stop date, built the same way.
            ctrl.ID = "txtABstoppedon"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 clsDate")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control75() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hdnFootABstoppedon"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control76() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ctrl.ID = "txtABnoofdays"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 ")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return numOnly(event);")
            ' Footer day count, limited in the browser to 5 characters (at most 99999) and
            ' filtered by numOnly.
            ctrl.MaxLength = 5
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control77() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The ID spelling (hdnABnofdays) differs from the row-level hdnABnoofdays, so code
            ' looking up this footer field must use this exact ID.
            ctrl.ID = "hdnABnofdays"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/OK.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ' Footer add button for the antibiotic list, with the same "AddItem" command as the
            ' detail footer and no argument.
            ctrl.CommandName = "AddItem"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgAdd"
            ctrl.ToolTip = "Add Item"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control79() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidABFootItemSlno"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control80() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidABFootItemCount"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control81() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Clear.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px; cursor: pointer;")
            ' Footer clear button, with the same "ClearItem" command as the detail footer.
            ctrl.CommandName = "ClearItem"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgclear"
            ctrl.ToolTip = "Clear Item"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control69(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' Antibiotic footer slice at offset 13746 (11713 + 2033) with length 325, ending at
            ' 14071, where the tab container's first slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13746, 325, True))
            Dim ctlTxtABdate As HtmlInputText = Me.__BuildControl__control70()
            parser.AddParsedSubObject(ctlTxtABdate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHidFootABdate As HtmlInputHidden = Me.__BuildControl__control71()
            parser.AddParsedSubObject(ctlHidFootABdate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            "))
            Dim ctlTxtABStartedon As HtmlInputText = Me.__BuildControl__control72()
            parser.AddParsedSubObject(ctlTxtABStartedon)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHdnFootABstartedon As HtmlInputHidden = Me.__BuildControl__control73()
            parser.AddParsedSubObject(ctlHdnFootABstartedon)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            "))
            Dim ctlTxtABstoppedon As HtmlInputText = Me.__BuildControl__control74()
            parser.AddParsedSubObject(ctlTxtABstoppedon)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHdnFootABstoppedon As HtmlInputHidden = Me.__BuildControl__control75()
            parser.AddParsedSubObject(ctlHdnFootABstoppedon)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 11%;"">" & vbCrLf & "                                                            "))
            Dim ctlTxtABnoofdays As HtmlInputText = Me.__BuildControl__control76()
            parser.AddParsedSubObject(ctlTxtABnoofdays)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlHdnABnofdays As HtmlInputHidden = Me.__BuildControl__control77()
            parser.AddParsedSubObject(ctlHdnABnofdays)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                        </td>" & vbCrLf & vbCrLf & "                                                        <td style=""width: 5px;"">" & vbCrLf & "                                                            "))
            Dim ctlImgAdd As ImageButton = Me.__BuildControl__control78()
            parser.AddParsedSubObject(ctlImgAdd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </td>" & vbCrLf & "                                                        <td style=""width: 5px;"">" & vbCrLf & "                                                            "))
            Dim ctlHidABFootItemSlno As HtmlInputHidden = Me.__BuildControl__control79()
            parser.AddParsedSubObject(ctlHidABFootItemSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                             "))
            Dim ctlHidABFootItemCount As HtmlInputHidden = Me.__BuildControl__control80()
            parser.AddParsedSubObject(ctlHidABFootItemCount)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            "))
            Dim ctlImgclear As ImageButton = Me.__BuildControl__control81()
            parser.AddParsedSubObject(ctlImgclear)
            ' Closes the footer row, the table body and the table opened by the header slice.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                        </td>" & vbCrLf & "                                                    </tr>" & vbCrLf & "                                                    </tbody> </table>" & vbCrLf & "                                                "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRptAntibiotic() As Repeater
            ' Repeater for the antibiotic list. Like the detail list, it renders nothing until
            ' bound.
            Dim ctrl As New Repeater()
            Me.RptAntibiotic = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control50))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control51))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control69))
            ctrl.ID = "RptAntibiotic"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltabs() As HtmlGenericControl
            ' Container div for the entry form. Its inline style always shows a vertical scrollbar
            ' (overflow-y: scroll) and fills the available height.
            Dim ctrl As New HtmlGenericControl("div")
            Me.tabs = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "tabs"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 3%; width: 99%; height: 100%; overflow-y: scroll;")
            Dim parser As IParserAccessor = ctrl
            ' Opening markup of the tab container: offset 14071, length 433, ending at 14504,
            ' where the next slice starts after the four hidden inputs.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14071, 433, True))
            Dim ctlHdnedit As HtmlInputHidden = Me.__BuildControlhdnedit()
            parser.AddParsedSubObject(ctlHdnedit)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim ctlHdnslno As HtmlInputHidden = Me.__BuildControlhdnslno()
            parser.AddParsedSubObject(ctlHdnslno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                             "))
            Dim ctlHidclabsislno As HtmlInputHidden = Me.__BuildControlhidclabsislno()
            parser.AddParsedSubObject(ctlHidclabsislno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                              "))
            Dim ctlHdncfnslno As HtmlInputHidden = Me.__BuildControlhdncfnslno()
            parser.AddParsedSubObject(ctlHdncfnslno)
            ' Slices continue in sequence: 14504 + 332 = 14836 (next slice, before the device
            ' insert date), 14836 + 344 = 15180 (before central-line days), 15180 + 325 = 15505
            ' (before date of event), 15505 + 323 = 15828 (before history), 15828 + 439 = 16267
            ' (before hdnMode). Changing any length means shifting every later offset by the same
            ' amount.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14504, 332, True))
            Dim ctlTxtDiagnosis As HtmlTextArea = Me.__BuildControltxtDiagnosis()
            parser.AddParsedSubObject(ctlTxtDiagnosis)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14836, 344, True))
            Dim ctlTxtDeviceInsertdate As HtmlInputText = Me.__BuildControltxtDeviceInsertdate()
            parser.AddParsedSubObject(ctlTxtDeviceInsertdate)
            ' Only whitespace separates the insert date and insert place inputs, so both sit in
            ' the same stretch of markup from the surrounding slices.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            Dim ctlTxtDeviceInsertpalce As HtmlInputText = Me.__BuildControltxtDeviceInsertpalce()
            parser.AddParsedSubObject(ctlTxtDeviceInsertpalce)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15180, 325, True))
            Dim ctlTxtcentrallinedays As HtmlInputText = Me.__BuildControltxtcentrallinedays()
            parser.AddParsedSubObject(ctlTxtcentrallinedays)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15505, 323, True))
            Dim ctlTxtdateofevent As HtmlInputText = Me.__BuildControltxtdateofevent()
            parser.AddParsedSubObject(ctlTxtdateofevent)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15828, 439, True))
            Dim ctlTxtHistory As HtmlTextArea = Me.__BuildControltxtHistory()
            parser.AddParsedSubObject(ctlTxtHistory)
            ' Slice 16267, length 552, ending at 16819. It is the markup between the history box
            ' and the hidden mode input.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16267, 552, True))
            Dim ctlHdnMode As HtmlInputHidden = Me.__BuildControlhdnMode()
            parser.AddParsedSubObject(ctlHdnMode)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            ' The detail repeater is placed inside the tab container, after hdnMode. Its header,
            ' rows and footer render here as one table.
            Dim ctlRptClabsidetl As Repeater = Me.__BuildControlRptClabsidetl()
            parser.AddParsedSubObject(ctlRptClabsidetl)
            ' Slice 16819, length 774, ending at 17593, where the previous-records repeater's
            ' header slice begins. It separates the detail table from the antibiotic table.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16819, 774, True))
            Dim ctlRptAntibiotic As Repeater = Me.__BuildControlRptAntibiotic()
            parser.AddParsedSubObject(ctlRptAntibiotic)
            ' Closes the div, cell, row, table and div that the earlier resource slices opened.
            ' These closing tags depend on the exact markup in those slices.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </div>" & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            </table>" & vbCrLf & "                        </div>" & vbCrLf & vbCrLf & "                    " & vbCrLf & "                "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control82(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' Header of the previous-records list: offset 17593 with length 1201, ending at 18794,
            ' where the row's closing slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17593, 1201, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control84() As DataBoundLiteralControl
            ' Three static strings and two bound strings render as static 0, bound 0, static 1,
            ' bound 1, static 2. For the first item with CFC_DEVICEPLACE "Left arm" the output is
            ' the opening of a PrevRow row and 1% cell, then "1", then the cell change to a 35%
            ' cell, then "Left arm", then whitespace.
            Dim ctrl As New DataBoundLiteralControl(3, 2)
            ctrl.TemplateControl = Me
            ctrl.SetStaticString(0, vbCrLf & "                            <tr class=""PrevRow"">" & vbCrLf & "                                <td style=""width: 1%;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                                <td style=""width: 35%;"">" & vbCrLf & "                                    ")
            ctrl.SetStaticString(2, vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control84
            Return ctrl
        End Function

        Public Sub __DataBind__control84(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Convert.ToString(item.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
            ' Second bound slot: the device place column, converted with the current culture; a
            ' null value renders empty.
            target.SetDataBoundString(1, System.Convert.ToString(item.DataItem("CFC_DEVICEPLACE"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control85() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ctrl.TemplateControl = Me
            ctrl.ID = "hidReqNo"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control85
            Return ctrl
        End Function

        Public Sub __DataBinding__control85(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Hidden per-row copy of CFN_SLNO, the same value the view button sends as its
            ' argument.
            target.Value = System.Convert.ToString(item.DataItem("CFN_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As DataBoundLiteralControl
            Dim ctrl As New DataBoundLiteralControl(2, 1)
            ctrl.TemplateControl = Me
            ' Static 0 closes the 35% cell and opens a 30% cell for the device date; static 1
            ' closes it and opens the 3% cell that holds the view button.
            ctrl.SetStaticString(0, vbCrLf & "                                    " & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width:30%;"">" & vbCrLf & vbCrLf & "                                    ")
            ctrl.SetStaticString(1, vbCrLf & "                                    " & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 3%;"">" & vbCrLf & "                                    ")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control86
            Return ctrl
        End Function

        Public Sub __DataBind__control86(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Visible DEVICEDATE, formatted by the current culture if it is a date value.
            target.SetDataBoundString(0, System.Convert.ToString(item.DataItem("DEVICEDATE"), System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control87() As ImageButton
            Dim ctrl As New ImageButton()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ImageUrl = "../Img/Edit.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            ' "ViewRow" reaches this repeater's ItemCommand with the record's CFN_SLNO, which
            ' separates it from the EditRow and DeleteRow commands of the two entry lists.
            ctrl.CommandName = "ViewRow"
            ctrl.CssClass = "NewButton"
            ctrl.ID = "imgView"
            ctrl.ToolTip = "View Items"
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control87
            Return ctrl
        End Function

        Public Sub __DataBinding__control87(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim target As ImageButton = CType(sender, ImageButton)
            Dim item As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' A null CFN_SLNO gives the handler an empty argument.
            target.CommandArgument = System.Convert.ToString(item.DataItem("CFN_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control83(ByVal container As Control)
            ' Builds one previous-record row: number and place, hidden key, device date, view
            ' button, then the closing markup.
            Dim rowLiteral As DataBoundLiteralControl = Me.__BuildControl__control84()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(rowLiteral)
            Dim ctlHidReqNo As HtmlInputHidden = Me.__BuildControl__control85()
            parser.AddParsedSubObject(ctlHidReqNo)
            Dim deviceDateLiteral As DataBoundLiteralControl = Me.__BuildControl__control86()
            parser.AddParsedSubObject(deviceDateLiteral)
            Dim ctlImgView As ImageButton = Me.__BuildControl__control87()
            parser.AddParsedSubObject(ctlImgView)
            ' Row closing slice at offset 18794 (17593 + 1201) with length 439, the last slice
            ' used by the page.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18794, 439, True))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control88(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' Closes the table opened by the header slice.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </table>" & vbCrLf & "                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRptClabsi() As Repeater
            Dim ctrl As New Repeater()
            Me.RptClabsi = ctrl
            ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control82))
            ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control83))
            ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control88))
            ctrl.ID = "RptClabsi"
            ' Starts hidden, and a hidden repeater writes no markup. It appears only after code
            ' sets Visible to True; binding alone does not show it.
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivprevious() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            ' Wrapper around the previous-records list. Code in the base class can show, hide or
            ' style the list through this div.
            Me.divprevious = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divprevious"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 100%;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlRptClabsi As Repeater = Me.__BuildControlRptClabsi()
            parser.AddParsedSubObject(ctlRptClabsi)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnviewprev() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnviewprev = ctrl
            ctrl.TemplateControl = Me
            ' type="button" does not submit the form by itself, so a click posts back only if
            ' client script does it or a ServerClick handler is attached.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnviewprev"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton btnStl")
            ctrl.Value = "View Previous"
            ' Only this footer button has an inline width (10% of the bar).
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 10%;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnclose() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnclose = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnclose"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton btnStl")
            ' Back button, with no size or visibility rule of its own.
            ctrl.Value = "Back"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSave() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnSave = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnSave"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton btnStl")
            ' Save button. The update panel's trigger refers to it by its ID "btnSave", so
            ' renaming it here without changing the trigger breaks the asynchronous save.
            ctrl.Value = "Save"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnshow() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnshow = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnshow"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton btnStl")
            ' Hidden with display:none but still rendered, so script can find and click it and its
            ' ServerClick can still post back.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnDelete() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnDelete = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnDelete"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "NewButton btnStl")
            ' Rendered but hidden, like btnshow.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnPILoad() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            Me.btnPILoad = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "btnPILoad"
            ' Its value text is never seen while display:none is in effect.
            ctrl.Value = "Save [Alt+S]"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidArSlno() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.hidArSlno = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "hidArSlno"
            ' Starts empty, so the first post sends an empty string until something sets it.
            ctrl.Value = ""
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlAccordionState() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.AccordionState = ctrl
            ctrl.TemplateControl = Me
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "AccordionState"
            ' Starts at "0" and is posted back with every form submission, so the value survives
            ' postbacks without view state.
            ctrl.Value = "0"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal container As Control)
            Dim parser As IParserAccessor = container
            ' Content template of the update panel. Everything built here is created inside the
            ' panel and is replaced when the panel refreshes after an asynchronous postback.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                "))
            Dim ctlTabs As HtmlGenericControl = Me.__BuildControltabs()
            parser.AddParsedSubObject(ctlTabs)
            ' Plain markup with no runat control behind it, so the confirmation div has no base
            ' class field and can only be reached from client script.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""divconfirmation"" title=""Confirmation"" class=""confirmation "" style=""display: none;"">" & vbCrLf & "                </div>" & vbCrLf & "                "))
            Dim ctlDivprevious As HtmlGenericControl = Me.__BuildControldivprevious()
            parser.AddParsedSubObject(ctlDivprevious)
            ' Fixed footer toolbar holding the action buttons and state inputs. Its inline style
            ' pins it to the left edge at 98.2% width.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""divFooterTools"" class=""LGBorder LGShadow"" style=""position: fixed; left: 0px; background-color: #F1F1F1; width: 98.2%; padding: 10px; text-align: right; height: 4%; margin-top: 0%;"">" & vbCrLf & vbCrLf & "                    "))
            Dim ctlBtnviewprev As HtmlInputButton = Me.__BuildControlbtnviewprev()
            parser.AddParsedSubObject(ctlBtnviewprev)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBtnclose As HtmlInputButton = Me.__BuildControlbtnclose()
            parser.AddParsedSubObject(ctlBtnclose)
            ' The Preview button is plain markup, not a server control, so server code cannot
            ' reach it and it never raises a server event.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <input type=""button"" id=""btnPrint"" class=""NewButton btnStl"" value=""Preview"" />" & vbCrLf & "                    "))
            Dim ctlBtnSave As HtmlInputButton = Me.__BuildControlbtnSave()
            parser.AddParsedSubObject(ctlBtnSave)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBtnshow As HtmlInputButton = Me.__BuildControlbtnshow()
            parser.AddParsedSubObject(ctlBtnshow)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                     "))
            Dim ctlBtnDelete As HtmlInputButton = Me.__BuildControlbtnDelete()
            parser.AddParsedSubObject(ctlBtnDelete)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlBtnPILoad As HtmlInputButton = Me.__BuildControlbtnPILoad()
            parser.AddParsedSubObject(ctlBtnPILoad)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim ctlHidArSlno As HtmlInputHidden = Me.__BuildControlhidArSlno()
            parser.AddParsedSubObject(ctlHidArSlno)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ' Placed last in the toolbar; its initial value "0" comes from the builder.
            Dim ctlAccordionState As HtmlInputHidden = Me.__BuildControlAccordionState()
            parser.AddParsedSubObject(ctlAccordionState)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control90() As AsyncPostBackTrigger
            Dim ctrl As New AsyncPostBackTrigger()
            ' The trigger finds the control by the ID string "btnSave", and only its ServerClick
            ' event is turned into an asynchronous postback that refreshes this panel.
            ctrl.ControlID = "btnSave"
            ctrl.EventName = "ServerClick"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control89(ByVal triggers As UpdatePanelTriggerCollection)
            Dim saveTrigger As AsyncPostBackTrigger = Me.__BuildControl__control90()
            ' The only trigger added; other postbacks from inside the panel follow the panel's
            ' default behaviour.
            triggers.Add(saveTrigger)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.UpdatePanel1 = ctrl
            ' The content is built from a template, so the panel creates its controls when it
            ' instantiates the template.
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control11))
            ctrl.ID = "UpdatePanel1"
            ' Triggers are added after the template and ID are set, into the panel's own trigger
            ' collection.
            Me.__BuildControl__control89(ctrl.Triggers)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlClabsiform() As HtmlForm
            Dim ctrl As New HtmlForm()
            ' Server form. Postback controls such as the image buttons and input buttons must
            ' render inside it, and all of them are placed within it.
            Me.Clabsiform = ctrl
            ctrl.ID = "Clabsiform"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim ctlScriptManager As ScriptManager = Me.__BuildControlScriptManager1()
            parser.AddParsedSubObject(ctlScriptManager)
            ' Plain error-message div, outside the update panel, so an asynchronous refresh of the
            ' panel does not replace it.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""divErrorMessage"">" & vbCrLf & "        </div>" & vbCrLf & "        "))
            Dim ctlUpdateProgress As UpdateProgress = Me.__BuildControlupdateProgress1()
            parser.AddParsedSubObject(ctlUpdateProgress)
            ' Heading shown above the panel; its text repeats the page title.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div class=""TitleDisplay"" style=""float: left;"">" & vbCrLf & "            CENTRAL-LINE ASSOCIATED BLOOD STREAM INFECTION" & vbCrLf & "        </div>" & vbCrLf & "        "))
            Dim ctlUpdatePanel As UpdatePanel = Me.__BuildControlUpdatePanel1()
            parser.AddParsedSubObject(ctlUpdatePanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "    "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal container As ns_nsclabsentryform_aspx)
            ' Runs the culture hook before any control exists. A culture set by an override is
            ' then in effect when the DataBinding handlers later format values with
            ' CurrentCulture.
            Me.InitializeCulture()
            Dim parser As IParserAccessor = container
            ' The doctype and the opening html tag are a fixed literal written before the head.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            Dim ctlHead As HtmlHead = Me.__BuildControlHead1()
            ' The head is added as the page's first control child after the doctype literal.
            parser.AddParsedSubObject(ctlHead)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            Dim ctlForm As HtmlForm = Me.__BuildControlClabsiform()
            parser.AddParsedSubObject(ctlForm)
            ' Closes the body and the html element after the form, so the form is the only server
            ' content in the body.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base framework setup runs first. After it, the resource pointer is set, then the
            ' tree is built, because the builders read resource slices.
            MyBase.FrameworkInitialize()
            ' Points the page at the shared text block from offset 0. Without this,
            ' CreateResourceBasedLiteralControl and WriteUTF8ResourceString would have no text to
            ' read.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' Builds the whole control tree into the page itself.
            Me.__BuildControlTree(Me)
            ' Attaches the shared list of markup and code files to this instance.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for the form, query string and cookie collections. The
            ' checks run when those collections are first read, so later reads such as
            ' Request("Pt_NO") in the head renderer go through them.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed integer instead of computing one. The base page uses it as this page
            ' type's identity, so it must stay the same across requests.
            Return 2088505665
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' Hands request processing straight to the base page, which runs the normal page life
            ' cycle for this instance.
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
