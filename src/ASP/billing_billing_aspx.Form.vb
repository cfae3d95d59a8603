' Builds the server control tree for a billing page and writes its full markup and client script
' when it renders. FrameworkInitialize sets the shared resource block first, then builds the tree.
' The tree has a hidden pending-list popup with a repeater and four hidden buttons, a
' cancellation-reason area, and an employee search panel inside the form. Static markup comes from
' consecutive offset and length slices of that resource block. The render method joins these
' slices with request values encoded for JavaScript, session values, a time stamp and the search
' dropdown's client ID, then renders the tree's two top-level controls. A small factory class
' creates one new page instance per call.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class billing_billing_aspx
    Inherits Global.BL_Billing

    ''' <summary>
    ''' Resource block handed to SetStringResourcePointer with offset 0. Every offset passed to
    ''' CreateResourceBasedLiteralControl and WriteUTF8ResourceString is measured from the start of
    ''' this block.
    ''' </summary>
    Private Shared __stringResource As Object

    ''' <summary>
    ''' Dependency set handed to AddWrappedFileDependencies once the control tree has been built.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Creates the hidden btDetailView input. The field is assigned before the control is
    ''' configured, so page code can reach the same instance. With type "button" it does not submit
    ''' the form on its own, and display:none keeps it out of the layout.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtDetailView() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputButton
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputButton
        Me.btDetailView = ctrl
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "button"
        ctrl.ID = "btDetailView"
        ctrl.Attributes("style") = "display:none"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates btSelectItem in the same way as btDetailView: a non-submitting button kept hidden by
    ''' its inline style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtSelectItem() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputButton
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputButton
        Me.btSelectItem = ctrl
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "button"
        ctrl.ID = "btSelectItem"
        ctrl.Attributes("style") = "display:none"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates btDeleteItem in the same way: a type "button" input hidden with display:none.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtDeleteItem() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputButton
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputButton
        Me.btDeleteItem = ctrl
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "button"
        ctrl.ID = "btDeleteItem"
        ctrl.Attributes("style") = "display:none"
        Return ctrl
    End Function

    ''' <summary>
    ''' Creates btDeleteRequest in the same way: a type "button" input hidden with display:none.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtDeleteRequest() As System.Web.UI.HtmlControls.HtmlInputButton
        Dim ctrl As Global.System.Web.UI.HtmlControls.HtmlInputButton
        ctrl = New Global.System.Web.UI.HtmlControls.HtmlInputButton
        Me.btDeleteRequest = ctrl
        ctrl.TemplateControl = Me
        ctrl.Attributes("type") = "button"
        ctrl.ID = "btDeleteRequest"
        ctrl.Attributes("style") = "display:none"
        Return ctrl
    End Function

    ''' <summary>
    ''' Fills the content template of UpdatePanel6. It adds the repeater from
    ''' __BuildControlrptPendingHead, then the four hidden buttons, with whitespace literals between
    ''' them. The order of the AddParsedSubObject calls fixes both the render order and the child
    ''' indexes inside the template.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control503(ByVal __ctrl As Control)

        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "                    "))

        Dim __ctrl1 As System.Web.UI.WebControls.Repeater
        __ctrl1 = Me.__BuildControlrptPendingHead
        parser.AddParsedSubObject(__ctrl1)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "                    "))

        Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputButton
        __ctrl2 = Me.__BuildControlbtDetailView
        parser.AddParsedSubObject(__ctrl2)

        parser.AddParsedSubObject(New LiteralControl("" & _
            "            " & vbCrLf & "                    "))

        Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputButton
        __ctrl3 = Me.__BuildControlbtSelectItem
        parser.AddParsedSubObject(__ctrl3)

        parser.AddParsedSubObject(New LiteralControl("" & _
            "              " & vbCrLf & "                    "))

        Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputButton
        __ctrl4 = Me.__BuildControlbtDeleteItem
        parser.AddParsedSubObject(__ctrl4)

        parser.AddParsedSubObject(New LiteralControl("" & _
            "            " & vbCrLf & "                    "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputButton
        __ctrl5 = Me.__BuildControlbtDeleteRequest
        parser.AddParsedSubObject(__ctrl5)

        parser.AddParsedSubObject(New LiteralControl("" & _
            "  " & vbCrLf & "                "))

    End Sub

    ''' <summary>
    ''' The content is a CompiledTemplateBuilder over __BuildControl__control503. The repeater and
    ''' the four button fields are therefore set only when the panel instantiates its template, not
    ''' when this function returns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel6() As System.Web.UI.UpdatePanel

        Dim __ctrl As New System.Web.UI.UpdatePanel
        Me.UpdatePanel6 = __ctrl
        __ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control503)
        __ctrl.ID = "UpdatePanel6"

        Return __ctrl

    End Function

    ''' <summary>
    ''' Popup container for the pending list, with UpdatePanel6 as its only control child. The
    ''' inline display:none hides it until something changes its style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControldivPendingList() As System.Web.UI.HtmlControls.HtmlGenericControl

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Me.divPendingList = __ctrl
        __ctrl.ID = "divPendingList"
        __ctrl.Attributes("class") = "LGBorder LGShadow Popup"
        __ctrl.Attributes("style") = "display: none; background-color:White;"

        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "            "))

        Dim __ctrl1 As System.Web.UI.UpdatePanel
        __ctrl1 = Me.__BuildControlUpdatePanel6
        parser.AddParsedSubObject(__ctrl1)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "        "))

        Return __ctrl

    End Function

    ''' <summary>
    ''' Label shown above the cancellation remarks.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblCanctext() As System.Web.UI.WebControls.Label

        Dim __ctrl As New System.Web.UI.WebControls.Label

        Me.lblCanctext = __ctrl

        ' The theme skin is applied before ID, Text and Font.Bold are set, so these explicit
        ' values win over anything the skin sets.
        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "lblCanctext"
        __ctrl.Text = "Reason for cancellation :"

        __ctrl.Font.Bold = True

        Return __ctrl

    End Function

    ''' <summary>
    ''' Multi-line remarks box for a cancellation.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtCancelRemarks() As System.Web.UI.HtmlControls.HtmlTextArea

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlTextArea
        Me.txtCancelRemarks = __ctrl

        __ctrl.ID = "txtCancelRemarks"
        __ctrl.Attributes("class") = "AppSearchText Mandatory"
        __ctrl.Attributes("placeholder") = ""
        ' Rows sets a height in lines, but the inline style below also sets height:80px, and that
        ' style decides the displayed height.
        __ctrl.Rows = 10

        ' The maxlength attribute is checked by the browser while typing; no server-side length
        ' check is set up here.
        __ctrl.Attributes("maxlength") = "500"
        __ctrl.Attributes("style") = "margin: 5px; width: 90%;height:80px;"

        Return __ctrl

    End Function

    ''' <summary>
    ''' Hidden input that starts with an empty value and sits next to the cancellation fields in the
    ''' form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHidden1() As System.Web.UI.HtmlControls.HtmlInputHidden

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden
        Me.Hidden1 = __ctrl

        __ctrl.ID = "Hidden1"

        __ctrl.Attributes("type") = "hidden"

        __ctrl.Value = ""

        Return __ctrl

    End Function

    ''' <summary>
    ''' Employee code search box. ApplyStyleSheetSkin runs first, so the width, MaxLength and key
    ''' handler set afterwards override the skin.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtEmpcode() As System.Web.UI.WebControls.TextBox

        Dim __ctrl As New System.Web.UI.WebControls.TextBox
        Me.txtEmpcode = __ctrl
        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "txtEmpcode"
        __ctrl.Attributes("Style") = "margin-left: 0%;width:7%"

        __ctrl.Text = ""
        ' MaxLength 10 renders as a maxlength attribute, so the browser stops input after ten
        ' characters.
        __ctrl.MaxLength = 10
        ' The keypress handler returns the result of the client function ValidAlphabet; a false
        ' result cancels that keystroke.
        __ctrl.Attributes("onkeypress") = "return ValidAlphabet(event)"

        Return __ctrl

    End Function

    ''' <summary>
    ''' Employee name search box. It has the same skin-then-override order as the code box and a
    ''' limit of 60 characters.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControltxtEmpname() As System.Web.UI.WebControls.TextBox

        Dim __ctrl As New System.Web.UI.WebControls.TextBox
        Me.txtEmpname = __ctrl
        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "txtEmpname"
        __ctrl.Attributes("Style") = "margin-left: 0%;width:40%"

        __ctrl.Text = ""
        __ctrl.MaxLength = 60

        Return __ctrl

    End Function

    ''' <summary>
    ''' First search-mode option, text "Anywhere" with value "A". Selected is True, so it is the
    ''' dropdown's initial choice.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control538() As System.Web.UI.WebControls.ListItem

        Dim __ctrl As New System.Web.UI.WebControls.ListItem

        __ctrl.Text = "Anywhere"
        __ctrl.Value = "A"
        __ctrl.Selected = True

        Return __ctrl

    End Function

    ''' <summary>
    ''' Search-mode option "End", with value "E".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control539() As System.Web.UI.WebControls.ListItem

        Dim __ctrl As New System.Web.UI.WebControls.ListItem

        __ctrl.Text = "End"
        __ctrl.Value = "E"

        Return __ctrl

    End Function

    ''' <summary>
    ''' Search-mode option "Exact", with value "X".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control540() As System.Web.UI.WebControls.ListItem

        Dim __ctrl As New System.Web.UI.WebControls.ListItem

        __ctrl.Text = "Exact"
        __ctrl.Value = "X"

        Return __ctrl

    End Function

    ''' <summary>
    ''' Search-mode option "Start", with value "S".
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control541() As System.Web.UI.WebControls.ListItem

        Dim __ctrl As New System.Web.UI.WebControls.ListItem

        __ctrl.Text = "Start"
        __ctrl.Value = "S"

        Return __ctrl

    End Function

    ''' <summary>
    ''' Adds the four options in the order A, E, X, S. That order is the display order, and index 0
    ''' ("A") is the preselected item.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control537(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)

        Dim listItem1 As System.Web.UI.WebControls.ListItem
        listItem1 = Me.__BuildControl__control538
        __ctrl.Add(listItem1)

        Dim listItem2 As System.Web.UI.WebControls.ListItem
        listItem2 = Me.__BuildControl__control539
        __ctrl.Add(listItem2)

        Dim listItem3 As System.Web.UI.WebControls.ListItem
        listItem3 = Me.__BuildControl__control540
        __ctrl.Add(listItem3)

        Dim listItem4 As System.Web.UI.WebControls.ListItem
        listItem4 = Me.__BuildControl__control541
        __ctrl.Add(listItem4)

    End Sub

    ''' <summary>
    ''' Search-mode dropdown. Its ClientID is written into the page script during rendering, so
    ''' changing its ID or container changes the id the script receives.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlddlSearchType() As System.Web.UI.WebControls.DropDownList

        Dim __ctrl As New System.Web.UI.WebControls.DropDownList
        Me.ddlSearchType = __ctrl
        __ctrl.TemplateControl = Me

        __ctrl.ApplyStyleSheetSkin(Me)

        __ctrl.ID = "ddlSearchType"
        __ctrl.Attributes("style") = "margin-left: 0%;width:10%"

        ' Items are added after the skin and style are applied; the item builders are separate
        ' functions, each returning a new ListItem.
        Me.__BuildControl__control537(__ctrl.Items)

        Return __ctrl

    End Function

    ''' <summary>
    ''' Search button. Its type is "button", so a click does not post the form unless client script
    ''' does it; no server handler is attached here.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlbtnShowEmployee() As System.Web.UI.HtmlControls.HtmlInputButton

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputButton
        Me.btnShowEmployee = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.Attributes("type") = "button"
        __ctrl.Attributes("class") = "NewButton search"
        __ctrl.Attributes("style") = "margin: 1%; width: 9%;"
        __ctrl.ID = "btnShowEmployee"
        __ctrl.Value = "Show"

        Return __ctrl

    End Function

    ''' <summary>
    ''' Content template of UpdatepanelMaster1. It lays out, in order: a resource literal, the code
    ''' box, a label, the name box, a label, the search dropdown, the button and a closing resource
    ''' literal.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control536(ByVal __ctrl As Control)

        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)

        ' The literal is the block slice starting at 31603 with length 383. It ends at 31986,
        ' which is exactly where the closing slice of this template starts.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31603, 383, True))

        Dim __ctrl8 As System.Web.UI.WebControls.TextBox
        __ctrl8 = Me.__BuildControltxtEmpcode
        parser.AddParsedSubObject(__ctrl8)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "                            <label style=""margin-left: 2%;"">" & _
            vbCrLf & "                                Employee Name</label>" & _
            vbCrLf & "                            "))

        Dim __ctrl9 As System.Web.UI.WebControls.TextBox
        __ctrl9 = Me.__BuildControltxtEmpname
        parser.AddParsedSubObject(__ctrl9)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "                            <label style=""margin-left: 2%;text-align:right"">" & _
            vbCrLf & "                                Search With</label>" & _
            vbCrLf & "                            "))

        Dim __ctrl10 As System.Web.UI.WebControls.DropDownList
        __ctrl10 = Me.__BuildControlddlSearchType
        parser.AddParsedSubObject(__ctrl10)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "                            "))

        Dim __ctrl11 As System.Web.UI.HtmlControls.HtmlInputButton
        __ctrl11 = Me.__BuildControlbtnShowEmployee
        parser.AddParsedSubObject(__ctrl11)

        ' This slice runs from 31986 to 32395 (31986 + 409). The form's next slice begins at
        ' 32395, so the static text stays continuous across the templates.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31986, 409, True))

    End Sub

    ''' <summary>
    ''' As with UpdatePanel6, the panel's children come from a compiled template. txtEmpcode,
    ''' txtEmpname, ddlSearchType and btnShowEmployee are set only when the template is
    ''' instantiated.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlUpdatepanelMaster1() As System.Web.UI.UpdatePanel

        Dim __ctrl As New System.Web.UI.UpdatePanel
        Me.UpdatepanelMaster1 = __ctrl
        __ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(AddressOf Me.__BuildControl__control536)
        __ctrl.ID = "UpdatepanelMaster1"

        Return __ctrl

    End Function

    ''' <summary>
    ''' Builds the server form and all of its children in render order. The order of the calls below
    ''' is the order of the page markup inside the form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm

        Dim __ctrl As New System.Web.UI.HtmlControls.HtmlForm
        Me.form1 = __ctrl

        __ctrl.ID = "form1"

        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "        "))

        ' The ScriptManager is added before every UpdatePanel in the form, because UpdatePanel
        ' needs a ScriptManager on the page.
        Dim __ctrl1 As System.Web.UI.ScriptManager
        __ctrl1 = Me.__BuildControlScriptManager1
        parser.AddParsedSubObject(__ctrl1)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "        "))

        Dim __ctrl2 As System.Web.UI.UpdateProgress
        __ctrl2 = Me.__BuildControlupdateProgress2
        parser.AddParsedSubObject(__ctrl2)

        ' Plain hidden iframe markup with no server control behind it, so client script can find
        ' it only by its id.
        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "         <iframe id=""Addpolicyop"" style=""width: 700px; height: 600px; border:" & _
            " 0px; display: none""></iframe>" & _
            vbCrLf & "        "))

        Dim __ctrl3 As System.Web.UI.UpdatePanel
        __ctrl3 = Me.__BuildControlUpdatePanel1
        parser.AddParsedSubObject(__ctrl3)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "                  " & vbCrLf & "        "))

        Dim __ctrl4 As System.Web.UI.UpdatePanel
        __ctrl4 = Me.__BuildControlUpdatePanel5
        parser.AddParsedSubObject(__ctrl4)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "       " & vbCrLf & "        <!--Procedure List-->" & _
            vbCrLf & "        "))

        Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl5 = Me.__BuildControlDivproced
        parser.AddParsedSubObject(__ctrl5)

        parser.AddParsedSubObject(New LiteralControl("" & _
            "    " & vbCrLf & "        " & vbCrLf & "        "))

        Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl6 = Me.__BuildControldivPendingList
        parser.AddParsedSubObject(__ctrl6)

        ' This literal opens the hidden DivCancel div. The label, text area and hidden field that
        ' follow are added right after the opening tag, so they render inside that div.
        parser.AddParsedSubObject(New LiteralControl("" & _
            "           " & vbCrLf & "        <iframe id=""CallingPageDiv11"" style=""width: 700px; hei" & _
            "ght: 600px; border: 0px; display: none""></iframe>         " & vbCrLf & "        <d" & _
            "iv id=""DivCancel"" style=""height: auto; display: none;"">" & vbCrLf & "            "))

        Dim __ctrl7 As System.Web.UI.WebControls.Label
        __ctrl7 = Me.__BuildControllblCanctext
        parser.AddParsedSubObject(__ctrl7)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "            " & vbCrLf & "            "))

        Dim __ctrl8 As System.Web.UI.HtmlControls.HtmlTextArea
        __ctrl8 = Me.__BuildControltxtCancelRemarks
        parser.AddParsedSubObject(__ctrl8)

        parser.AddParsedSubObject(New LiteralControl("" & _
            vbCrLf & "            "))

        Dim __ctrl9 As System.Web.UI.HtmlControls.HtmlInputHidden
        __ctrl9 = Me.__BuildControlHidden1
        parser.AddParsedSubObject(__ctrl9)

        ' The slice spans 32395 to 32845 (32395 + 450), which continues directly from the search
        ' panel's closing slice.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32395, 450, True))

        Dim __ctrl12 As System.Web.UI.UpdatePanel
        __ctrl12 = Me.__BuildControlUpdatepanelMaster1
        parser.AddParsedSubObject(__ctrl12)

        ' The slice spans 32845 to 33118 (32845 + 273). The render method starts reading the block
        ' at 33118.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(32845, 273, True))

        Return __ctrl

    End Function

    ''' <summary>
    ''' Root of the tree. The two top-level children are DivRightCloseButton at index 0 and form1 at
    ''' index 1, and the render method relies on these indexes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As billing_billing_aspx)

        ' Culture is set up before any control is created, so everything built and formatted
        ' afterwards uses it.
        Me.InitializeCulture()

        Dim __ctrl13 As System.Web.UI.HtmlControls.HtmlGenericControl
        __ctrl13 = Me.__BuildControlDivRightCloseButton

        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)

        parser.AddParsedSubObject(__ctrl13)

        Dim __ctrl14 As System.Web.UI.HtmlControls.HtmlForm
        __ctrl14 = Me.__BuildControlform1

        parser.AddParsedSubObject(__ctrl14)

        ' The render delegate replaces the default rendering of the page's children. Only the
        ' children that __Render__control1 renders explicitly reach the output, so a child added
        ' here must also be rendered there.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))

    End Sub

    ''' <summary>
    ''' Reads a request value by name and escapes it for use inside a JavaScript string literal.
    ''' Request(name) checks the query string, form, cookies and server variables in that order.
    ''' </summary>
    Private Function JsRequest(ByVal name As String) As String
        Return System.Web.HttpUtility.JavaScriptStringEncode(Request(name))
    End Function

    ''' <summary>
    ''' Writes the page's full output. Block slices follow one after another (33118 + 1569 = 34687,
    ''' the next offset), with request, session and computed values inserted between them. Moving or
    ''' dropping any write shifts the script text around it.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
        ' The last argument is False only for this first slice; every later slice passes True.
        Me.WriteUTF8ResourceString(__w, 33118, 1569, False)

        ' The previous slice leaves a quoted string open. The encoded "from" value fills it, and
        ' the next slice closes it.
        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 34687, 322, True)
        __w.Write(JsRequest("BillEdit"))

        Me.WriteUTF8ResourceString(__w, 35009, 1031, True)
        __w.Write(JsRequest("Module"))

        ' Closes the quoted Module value and tests it against 'BL'. If it matches, #SummaryDiv is
        ' sized to wHeight minus 44; otherwise the script goes on to test Cmodule.
        __w.Write("' == 'BL') {" & ChrW(13) & ChrW(10) & "                $('#SummaryDiv').height(wHeight - 4" & _
                "4);" & ChrW(13) & ChrW(10) & "            }" & ChrW(13) & ChrW(10) & "            else if (" & _
                "'")
        __w.Write(JsRequest("Cmodule"))

        Me.WriteUTF8ResourceString(__w, 36040, 1993, True)
        __w.Write(JsRequest("Module"))

        Me.WriteUTF8ResourceString(__w, 38033, 595, True)
        __w.Write(JsRequest("BillEdit"))

        Me.WriteUTF8ResourceString(__w, 38628, 399, True)
        __w.Write(JsRequest("SelDoctors"))

        Me.WriteUTF8ResourceString(__w, 39027, 422, True)
        __w.Write(JsRequest("from"))

        ' Closes the first quoted "from" value and compares it with "PedingProcedures", then opens
        ' a new quote for the second "from" value that follows.
        __w.Write("' == ""PedingProcedures"") && ('")

        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 39449, 399, True)
        __w.Write(JsRequest("Mod"))

        Me.WriteUTF8ResourceString(__w, 39848, 673, True)
        __w.Write(JsRequest("SelDoctors"))

        Me.WriteUTF8ResourceString(__w, 40521, 422, True)
        __w.Write(JsRequest("from"))

        __w.Write("' == ""PedingProcedures"") && ('")

        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 40943, 399, True)
        __w.Write(JsRequest("Mod"))

        Me.WriteUTF8ResourceString(__w, 41342, 1529, True)
        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 42871, 3414, True)
        __w.Write(JsRequest("SelDoctors"))

        Me.WriteUTF8ResourceString(__w, 46285, 852, True)
        __w.Write(JsRequest("module"))

        ' The module value picks the parent frame's page. For example, module=NS points the
        ' parent's #CallingPageDiv at Billing.aspx?module=NS, and RD and CA follow the same
        ' pattern in the branches below.
        __w.Write("' == ""NS"") {" & ChrW(13) & ChrW(10) & "                    window.parent.$(""#CallingPageDiv"")" & _
                ".attr('src', ""../Billing/Billing.aspx?module=NS"");" & ChrW(13) & ChrW(10) & "                " & _
                "}" & ChrW(13) & ChrW(10) & "                else if ('")
        __w.Write(JsRequest("module"))

        __w.Write("' == ""RD"") {" & ChrW(13) & ChrW(10) & "                    window.parent.$(""#CallingPageDiv"")" & _
                ".attr('src', ""../Billing/Billing.aspx?module=RD"");" & ChrW(13) & ChrW(10) & "                " & _
                "}" & ChrW(13) & ChrW(10) & "                else if ('")
        __w.Write(JsRequest("module"))

        __w.Write("' == ""CA"") {" & ChrW(13) & ChrW(10) & "                    window.parent.$(""#CallingPageDiv"")" & _
                ".attr('src', ""../Billing/Billing.aspx?module=CA"");" & ChrW(13) & ChrW(10) & "                " & _
                "}" & ChrW(13) & ChrW(10) & "                else if ('")
        __w.Write(JsRequest("module"))

        Me.WriteUTF8ResourceString(__w, 47137, 3733, True)
        __w.Write(JsRequest("Module"))

        Me.WriteUTF8ResourceString(__w, 50870, 49852, True)
        __w.Write(JsRequest("bmcslno"))

        Me.WriteUTF8ResourceString(__w, 100722, 2351, True)
        __w.Write(JsRequest("Cmodule"))

        Me.WriteUTF8ResourceString(__w, 103073, 569, True)
        __w.Write(JsRequest("module"))

        Me.WriteUTF8ResourceString(__w, 103642, 503, True)
        __w.Write(JsRequest("module"))

        __w.Write("' == ""LR"") || ('")

        __w.Write(JsRequest("Cmodule"))

        Me.WriteUTF8ResourceString(__w, 104145, 503, True)
        __w.Write(JsRequest("module"))

        Me.WriteUTF8ResourceString(__w, 104648, 502, True)
        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 105150, 18850, True)
        __w.Write(JsRequest("bmcslno"))

        Me.WriteUTF8ResourceString(__w, 124000, 8765, True)
        __w.Write(JsRequest("bmcslno"))

        Me.WriteUTF8ResourceString(__w, 132765, 126364, True)
        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 259129, 788, True)
        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 259917, 514, True)
        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 260431, 2339, True)
        __w.Write(JsRequest("module"))

        ' The script picks a module code. If either module or Cmodule is RD, module becomes "RD";
        ' otherwise, if either is LR, it becomes "LR". For example, Cmodule=LR with module empty
        ' falls through to the "LR" branch.
        __w.Write("' == 'RD') || ('")

        __w.Write(JsRequest("Cmodule"))

        __w.Write("' == 'RD')) {" & ChrW(13) & ChrW(10) & "                        module = ""RD"";" & ChrW(13) & ChrW(10) & "     " & _
                "               }" & ChrW(13) & ChrW(10) & "                    else if (('")
        __w.Write(JsRequest("Cmodule"))

        __w.Write("' == 'LR') || ('")

        __w.Write(JsRequest("module"))

        __w.Write("' == 'LR')) {" & ChrW(13) & ChrW(10) & "                        module = ""LR"";" & ChrW(13) & ChrW(10) & "     " & _
                "               }" & ChrW(13) & ChrW(10) & "                    else if ('")
        __w.Write(JsRequest("Cmodule"))

        Me.WriteUTF8ResourceString(__w, 262770, 309, True)
        __w.Write(JsRequest("module"))

        Me.WriteUTF8ResourceString(__w, 263079, 301, True)
        __w.Write(JsRequest("from"))

        ' When "from" equals 'op', the script sets module to "op" and declares ptype from the
        ' encoded request value.
        __w.Write("' == 'op') {" & ChrW(13) & ChrW(10) & "                        module = ""op"";" & ChrW(13) & ChrW(10) & "   " & _
                "                     var ptype = '")
        __w.Write(JsRequest("ptype"))

        __w.Write("';" & ChrW(13) & ChrW(10) & "                    }" & ChrW(13) & ChrW(10) & "                " & _
                "    else if ('")
        __w.Write(JsRequest("Module"))

        Me.WriteUTF8ResourceString(__w, 263380, 900, True)
        __w.Write(JsRequest("mode"))

        ' Builds a query string out of mode, ptno, ptype, OutletCode, CounterCode, visitslno,
        ' doccode, docname and visitdate. Each value is JavaScript-encoded and sits in a
        ' single-quoted literal joined with +.
        __w.Write("' + ""&ptno="" + '")

        __w.Write(JsRequest("ptno"))

        __w.Write("' + ""&ptype="" + '")

        __w.Write(JsRequest("ptype"))

        __w.Write("' + ""&OutletCode="" + '")

        __w.Write(JsRequest("OutletCode"))

        __w.Write("' + ""&CounterCode="" + '")

        __w.Write(JsRequest("CounterCode"))

        __w.Write("' + ""&visitslno="" + '")

        __w.Write(JsRequest("visitslno"))

        __w.Write("' + ""&doccode="" + '")

        __w.Write(JsRequest("doccode"))

        __w.Write("' + ""&docname="" + '")

        __w.Write(JsRequest("docname"))

        __w.Write("' + ""&visitdate="" + '")

        __w.Write(JsRequest("visitdate"))

        Me.WriteUTF8ResourceString(__w, 264280, 537, True)
        ' Repeats the same module choice and query-string build as the block above, using its own
        ' resource slices. Both copies are rendered, so a change to one leaves the other as it
        ' was.
        __w.Write(JsRequest("module"))

        __w.Write("' == 'RD') || ('")

        __w.Write(JsRequest("Cmodule"))

        __w.Write("' == 'RD')) {" & ChrW(13) & ChrW(10) & "                        module = ""RD"";" & ChrW(13) & ChrW(10) & "     " & _
                "               }" & ChrW(13) & ChrW(10) & "                    else if (('")
        __w.Write(JsRequest("Cmodule"))

        __w.Write("' == 'LR') || ('")

        __w.Write(JsRequest("module"))

        __w.Write("' == 'LR')) {" & ChrW(13) & ChrW(10) & "                        module = ""LR"";" & ChrW(13) & ChrW(10) & "     " & _
                "               }" & ChrW(13) & ChrW(10) & "                    else if ('")
        __w.Write(JsRequest("Cmodule"))

        Me.WriteUTF8ResourceString(__w, 264817, 309, True)
        __w.Write(JsRequest("module"))

        Me.WriteUTF8ResourceString(__w, 265126, 301, True)
        __w.Write(JsRequest("from"))

        __w.Write("' == 'op') {" & ChrW(13) & ChrW(10) & "                        module = ""op"";" & ChrW(13) & ChrW(10) & "   " & _
                "                     var ptype = '")
        __w.Write(JsRequest("ptype"))

        __w.Write("';" & ChrW(13) & ChrW(10) & "                    }" & ChrW(13) & ChrW(10) & "                " & _
                "    else if ('")
        __w.Write(JsRequest("Module"))

        Me.WriteUTF8ResourceString(__w, 265427, 900, True)
        __w.Write(JsRequest("mode"))

        __w.Write("' + ""&ptno="" + '")

        __w.Write(JsRequest("ptno"))

        __w.Write("' + ""&ptype="" + '")

        __w.Write(JsRequest("ptype"))

        __w.Write("' + ""&OutletCode="" + '")

        __w.Write(JsRequest("OutletCode"))

        __w.Write("' + ""&CounterCode="" + '")

        __w.Write(JsRequest("CounterCode"))

        __w.Write("' + ""&visitslno="" + '")

        __w.Write(JsRequest("visitslno"))

        __w.Write("' + ""&doccode="" + '")

        __w.Write(JsRequest("doccode"))

        __w.Write("' + ""&docname="" + '")

        __w.Write(JsRequest("docname"))

        __w.Write("' + ""&visitdate="" + '")

        __w.Write(JsRequest("visitdate"))

        Me.WriteUTF8ResourceString(__w, 266327, 4339, True)
        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 270666, 4471, True)
        __w.Write(JsRequest("Cmodule"))

        ' Writes a chain of comparisons that is true when Cmodule or module equals "NS" or "RD".
        ' The chain then continues with the "from" value.
        __w.Write("' == ""NS"" || '")

        __w.Write(JsRequest("module"))

        __w.Write("' == ""NS"" || '")

        __w.Write(JsRequest("Cmodule"))

        __w.Write("' == ""RD"" || '")

        __w.Write(JsRequest("module"))

        __w.Write("' == ""RD"" || '")

        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 275137, 4971, True)
        ' The dropdown's rendered client id is written without extra encoding, so script can look
        ' up the search-mode control by that id.
        __w.Write(Me.ddlSearchType.ClientID)

        Me.WriteUTF8ResourceString(__w, 280108, 5615, True)
        ' Tests whether ptno is non-empty; if it is, the script copies the encoded ptno into its
        ' own ptno variable.
        __w.Write(JsRequest("ptno"))

        __w.Write("' != '') {" & ChrW(13) & ChrW(10) & "                    ptno = '")

        __w.Write(JsRequest("ptno"))

        Me.WriteUTF8ResourceString(__w, 285723, 6543, True)
        ' The session value goes through Write(Object), which writes its string form; a missing
        ' entry writes nothing.
        __w.Write(Session("HoCode"))

        Me.WriteUTF8ResourceString(__w, 292266, 1220, True)
        ' The same ManualRefDr request value is written twice: once as one parameter and again as
        ' the FeeRecheck parameter.
        __w.Write(JsRequest("ManualRefDr"))

        __w.Write("' + ""&FeeRecheck="" + '")

        __w.Write(JsRequest("ManualRefDr"))

        Me.WriteUTF8ResourceString(__w, 293486, 12707, True)
        __w.Write(Session("HoCode"))

        Me.WriteUTF8ResourceString(__w, 306193, 11609, True)
        __w.Write(JsRequest("from"))

        ' Closes the "from" literal and tests it against "disbill", then opens the next "from"
        ' comparison.
        __w.Write("' != ""disbill"" && '")

        __w.Write(JsRequest("from"))

        Me.WriteUTF8ResourceString(__w, 317802, 258, True)
        __w.Write(JsRequest("bmcslno"))

        ' Tests bmcslno against the empty string before the next comparison, which uses the same
        ' value.
        __w.Write("' != """") && ('")

        __w.Write(JsRequest("bmcslno"))

        Me.WriteUTF8ResourceString(__w, 318060, 421, True)
        __w.Write(JsRequest("bmcslno"))

        Me.WriteUTF8ResourceString(__w, 318481, 324, True)
        __w.Write(JsRequest("bmcslno"))

        Me.WriteUTF8ResourceString(__w, 318805, 4942, True)
        ' Timeval is written through Write(Object) at this point in the script.
        __w.Write(Timeval)

        Me.WriteUTF8ResourceString(__w, 323747, 22720, True)
        __w.Write(JsRequest("Cmodule"))

        Me.WriteUTF8ResourceString(__w, 346467, 3254, True)
        __w.Write(JsRequest("Cmodule"))

        Me.WriteUTF8ResourceString(__w, 349721, 57145, True)
        __w.Write(Session("HoCode"))

        Me.WriteUTF8ResourceString(__w, 406866, 8817, True)
        __w.Write(Session("HoCode"))

        Me.WriteUTF8ResourceString(__w, 415683, 41629, True)
        ' Server time with a 12-hour clock, so the tt designator is needed to tell morning from
        ' afternoon. The "/" separator and tt follow the current culture.
        __w.Write(DateTime.Now.ToString("MM/dd/yyyy hh:mm:ss tt"))

        Me.WriteUTF8ResourceString(__w, 457312, 25866, True)
        ' Index 0 is DivRightCloseButton, added first in __BuildControlTree, and it renders after
        ' the whole static head and script.
        parameterContainer.Controls(0).RenderControl(__w)

        __w.Write(vbCrLf & "    ")

        ' Index 1 is form1, so the form and everything under it render here.
        parameterContainer.Controls(1).RenderControl(__w)

        ' The closing body and html tags come last, so nothing may be written after this call.
        __w.Write(vbTab & vbTab & ChrW(13) & ChrW(10) & "</body>" & ChrW(13) & ChrW(10) & "</html>")

    End Sub

    ''' <summary>
    ''' Order matters here. The resource pointer must be set before the tree is built, because the
    ''' literals built from resource slices read from it. Dependencies are added once the tree
    ''' exists.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation for the request collections. Their values are checked when
        ' they are first read, which here happens during rendering through JsRequest.
        Me.Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' Returns the same constant for every instance and every request of this page type.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1813561057
    End Function

    ''' <summary>
    ''' Passes the request straight to the base page pipeline, which drives initialization, the page
    ''' life cycle and rendering.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace

Namespace __ASP
''' <summary>
''' Factory that creates page instances without reflection.
''' </summary>
Friend Class FastObjectFactory_app_web_billing_aspx_e0a92042
    ''' <summary>
    ''' The private constructor keeps the factory from being instantiated, so only its shared method
    ''' is used.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns a new page object on each call; no instance is cached or reused.
    ''' </summary>
    Public Shared Function Create_ASP_billing_billing_aspx() As System.Object
        Return New ASP.billing_billing_aspx
    End Function
End Class
End Namespace
