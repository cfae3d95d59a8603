Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class billing_billing_aspx
        Inherits Global.BL_Billing

        ''' <summary>
        ''' DebuggerNonUserCode makes the debugger step over this method, as it does for each
        ''' builder marked the same way below; this one only returns the reference that control600
        ''' adds first.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control601() As ScriptReference
            Dim __ctrl As New ScriptReference()
            ' In the browser, a path starting with / resolves from the root of the host, so the
            ' script loads from the same URL whatever folder the page sits in.
            __ctrl.Path = "/javascript/jquery/jquery.js"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control602() As ScriptReference
            Dim __ctrl As New ScriptReference()
            ' jQuery UI extends the jQuery object, so this reference must stay after jquery.js; if
            ' the two were swapped, its script would fail when it runs.
            __ctrl.Path = "/javascript/jquery-ui/jquery-ui.js"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control603() As ScriptReference
            Dim __ctrl As New ScriptReference()
            ' The browser resolves this relative path against the page's own URL, so moving the
            ' page to another folder means changing it here.
            __ctrl.Path = "Scripts/billing.js"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The references render in this order, so billing.js finds jQuery and jQuery UI loaded. The
        ''' first two are Debian's libjs-jquery and libjs-jquery-ui, which nginx serves under /javascript/.
        ''' The page script's path is relative to the page: Mono's ScriptManager writes a path as
        ''' given and does not resolve ~/.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control600(ByVal __ctrl As ScriptReferenceCollection)
            __ctrl.Add(Me.__BuildControl__control601())
            __ctrl.Add(Me.__BuildControl__control602())
            __ctrl.Add(Me.__BuildControl__control603())
        End Sub

        ''' <summary>
        ''' EnablePageMethods makes the page's WebMethods callable from the page script as
        ''' PageMethods.Name(...).
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            ' A page may hold only one ScriptManager, and it must come before the UpdatePanel and
            ' UpdateProgress controls that rely on it.
            Dim __ctrl As New ScriptManager()
            __ctrl.ID = "ScriptManager1"
            __ctrl.EnablePageMethods = True
            ' Hands the manager's own Scripts collection to control600, which appends the three
            ' references; nothing else adds to it here.
            Me.__BuildControl__control600(__ctrl.Scripts)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' The waiting text renders as written, with no HTML encoding; the vbCrLf pieces only
            ' add whitespace around it.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            Please wait..." & vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' Shown by the page request manager while a partial postback runs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlupdateProgress2() As UpdateProgress
            Dim __ctrl As New UpdateProgress()
            ' CompiledTemplateBuilder holds only the delegate. Each time the template is
            ' instantiated, it calls control2 with the new container, so the text is created fresh
            ' there.
            __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            ' AssociatedUpdatePanelID stays empty, so this shows for an asynchronous postback from
            ' any UpdatePanel on the page, after the default DisplayAfter delay of 500 ms.
            __ctrl.ID = "updateProgress2"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Outside form1, so it holds no server control that posts back. It starts hidden; the page
        ''' shows it when it is opened from another module.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDivRightCloseButton() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            ' Keeps the div in the page field DivRightCloseButton; without this assignment the
            ' field would stay Nothing, and code that uses it would throw.
            Me.DivRightCloseButton = __ctrl
            ' TemplateControl ties the control to this page; relative URLs and resources inside
            ' the control are resolved against it.
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivRightCloseButton"
            ' display:none keeps the div in the HTML, so client script can show it without a
            ' postback; Visible = False would leave it out of the output entirely.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = __ctrl
            ' A plain HTML input rather than a server control: a click runs window.close() in the
            ' browser and sends nothing to the server. Browsers generally close only windows that
            ' script opened.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <input type=""button"" value=""Close"" onclick=""window.close();"" />" & vbCrLf))
            Return __ctrl
        End Function

        ''' <summary>
        ''' The page directive's AutoEventWireup is false: the code-behind joins its handlers with
        ''' Handles clauses (Page_Load Handles Me.Load). With automatic wiring as well, Page_Load
        ''' would run twice on each request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' TemplateControl reads this before it looks for methods named Page_Load,
                ' Page_Init and so on; False skips that lookup on every request.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The scheme of the insurance row: GetInsuranceList returns SC_CODE beside INS_SLNO, the
        ''' column the rest of the page reads the scheme code from (hfSchemeCode).
        ''' </summary>
        Public Sub __DataBinding__control395(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            ' The handler is attached to the hidden field's DataBinding event, so sender is that
            ' field itself.
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            ' The binding container is the rptinsurancelist item that holds this field; outside a
            ' RepeaterItem the cast throws InvalidCastException.
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' DataItem is an Object, so ("SC_CODE") is a late-bound default-property call; with a
            ' DataTable source it reads the DataRowView column and throws if that column is
            ' absent. Convert.ToString turns Nothing or DBNull into "", so a row without a scheme
            ' leaves the field empty. This runs only while the repeater is data-bound; on other
            ' postbacks the value comes back from the posted form.
            hidden.Value = Convert.ToString(container.DataItem("SC_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlTitle() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            ' Me.Title here is a control, not the page's Title string; in this class the name
            ' refers to this heading div.
            Me.Title = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "Title"
            Dim __parser As IParserAccessor = __ctrl
            ' The heading's text is fixed markup, written unencoded.
            __parser.AddParsedSubObject(New LiteralControl("Lab and General Billing"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblBillNo() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' As built, the label has no text; an HtmlGenericControl label renders an empty
            ' <label> with this id until InnerText (encoded) or InnerHtml (raw) gives it content.
            Me.lblBillNo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblBillNo"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblBillDate() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' Like lblBillNo, this is an empty label; a label is not a form field, so the browser
            ' never posts its text back.
            Me.lblBillDate = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblBillDate"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlddlBill() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.ddlBill = __ctrl
            __ctrl.TemplateControl = Me
            ' ApplyStyleSheetSkin runs before the properties below, so a value set here wins over
            ' the same property in a StyleSheetTheme skin.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ddlBill"
            ' AutoPostBack makes the browser post as soon as the selection changes, which inside
            ' UpdatePanel1 becomes a partial postback; as built, the list has no items.
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblBillMode() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblBillMode = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblBillMode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCancel() As Label
            Dim __ctrl As Label = New Label()
            Me.lblCancel = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblCancel"
            ' The word is in place but hidden: with Visible = False the span is left out of the
            ' HTML altogether, so script cannot find lblCancel until the server makes it visible.
            __ctrl.Text = "Cancelled"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPartial() As Label
            Dim __ctrl As Label = New Label()
            Me.lblPartial = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblPartial"
            ' Empty and hidden; unlike lblCancel it has no fixed wording, so it shows nothing when
            ' made visible unless its Text is set too.
            __ctrl.Text = ""
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlTableCell
            ' A server td with no ID; its children render in the order added below: bill number,
            ' date, type and mode, then the two status labels.
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            __ctrl.TemplateControl = Me
            Dim __parser As IParserAccessor = __ctrl
            ' Captions such as "Bill No: " are literal text written as is; only the controls
            ' between them are server objects.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Bill No: "))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControllblBillNo()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Bill Date: "))
            Dim __ctrl2 As HtmlGenericControl = Me.__BuildControllblBillDate()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Bill Type: "))
            Dim __ctrl3 As DropDownList = Me.__BuildControlddlBill()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Bill Mode: "))
            Dim __ctrl4 As HtmlGenericControl = Me.__BuildControllblBillMode()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl5 As Label = Me.__BuildControllblCancel()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl6 As Label = Me.__BuildControllblPartial()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As HtmlTableCellCollection)
            ' A row's Cells collection accepts only HtmlTableCell objects and throws for anything
            ' else, which is why this row gets one cell and no whitespace literals.
            __ctrl.Add(Me.__BuildControl__control6())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlTr1() As HtmlTableRow
            Dim __ctrl As HtmlTableRow = New HtmlTableRow()
            ' Tr1 and Tr2 are kept in page fields, so either row can be hidden as a whole through
            ' its Visible property.
            Me.Tr1 = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "Tr1"
            ' Cells are filled through the row's Cells collection rather than through
            ' AddParsedSubObject.
            Me.__BuildControl__control5(__ctrl.Cells)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientID() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPatientID = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtPatientID"
            ' onchange fires when the value has changed and the field loses focus; the handler
            ' then clicks btSearch. The lookup goes by rendered id, so it works only while
            ' btSearch renders with the id "btSearch"; a naming container around it would change
            ' that id.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onchange", "document.getElementById('btSearch').click();")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSearch() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btSearch = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btSearch"
            __ctrl.Value = "Search"
            ' Hidden with display:none rather than Visible = False, so the input is still rendered
            ' and txtPatientID's script can click it. A type=button input does nothing on its own
            ' when clicked; any effect comes from handlers attached to it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearchPatient() As Button
            Dim __ctrl As Button = New Button()
            Me.btnSearchPatient = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnSearchPatient"
            ' A WebControls Button renders as a submit input by default, so a click posts form1;
            ' controls inside an UpdatePanel trigger it by default, which makes this a partial
            ' postback.
            __ctrl.Text = "Search Patient"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtLoadPatient() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btLoadPatient = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btLoadPatient"
            __ctrl.Value = "Load Patient"
            ' Like btSearch, this button is rendered but hidden, so script can click it by its id.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtEmiratesID() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btEmiratesID = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btEmiratesID"
            ' Unlike its hidden neighbours it has no display:none, so the user sees it; as a
            ' type=button input, its click posts nothing by itself.
            __ctrl.Value = "Emirates ID"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnlnkdpatient() As Button
            Dim __ctrl As Button = New Button()
            Me.btnlnkdpatient = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnlnkdpatient"
            ' A submit Button like btnSearchPatient, so pressing it posts back, whereas btlinked
            ' next to it is hidden and only script can click it.
            __ctrl.Text = "Linked Patients"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtlinked() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btlinked = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btlinked"
            __ctrl.Value = "Linked"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblMLC() As Label
            Dim __ctrl As Label = New Label()
            Me.lblMLC = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblMLC"
            __ctrl.Text = "MLC"
            ' Its text is fixed, so showing it works as a flag on the patient header; hidden as
            ' built, it is absent from the HTML until made visible.
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSalutation() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtSalutation = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Salutation and name are two separate text inputs after the "Name: " caption, and
            ' each posts its own value.
            __ctrl.ID = "txtSalutation"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientName() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPatientName = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtPatientName"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Text = "--Select--"
            ' The value "" lets a posted empty string mean that no gender was picked, and Selected
            ' = True makes this item the default choice.
            __ctrl.Value = ""
            ' A DropDownList throws at render when more than one item is Selected, so picking
            ' another item later has to go through SelectedValue, or through ClearSelection first.
            __ctrl.Selected = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Text = "Male"
            ' The posted value is the one-letter code M, F or O; the text is only what the user
            ' sees.
            __ctrl.Value = "M"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Text = "Female"
            __ctrl.Value = "F"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Text = "Other"
            __ctrl.Value = "O"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As ListItemCollection)
            ' Items render in the order added, which keeps --Select-- first.
            __ctrl.Add(Me.__BuildControl__control10())
            __ctrl.Add(Me.__BuildControl__control11())
            __ctrl.Add(Me.__BuildControl__control12())
            __ctrl.Add(Me.__BuildControl__control13())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlcmbGender() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.cmbGender = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "cmbGender"
            ' Items are added after the skin is applied, straight into the list's own Items
            ' collection.
            Me.__BuildControl__control9(__ctrl.Items)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAge() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            ' Age is split over three inputs for years, months and days; the literals " Y", " M"
            ' and " D" after each one name the unit.
            Me.txtAge = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtAge"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtMonths() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtMonths = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtMonths"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDays() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtDays = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtDays"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAddress1() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            ' Two free-text address lines; no MaxLength is set, so the browser accepts any length.
            Me.txtAddress1 = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtAddress1"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtAddress2() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtAddress2 = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtAddress2"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtMobile() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtMobile = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Mobile and email stay type "text", so the browser applies no phone or email format
            ' check to them.
            __ctrl.ID = "txtMobile"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEmail() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtEmail = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtEmail"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtNationality() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtNationality = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtNationality"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientType() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPatientType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtPatientType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblBedNumber() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' Bed and room are labels rather than inputs, so they only display values and their
            ' text is never posted back.
            Me.lblBedNumber = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblBedNumber"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblRoom() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblRoom = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblRoom"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlTableCell
            ' One cell holds the whole patient block. The literal <br /> tags break it into lines:
            ' the number and lookup buttons, then name, gender and age, then address and contacts,
            ' then nationality, type, bed and room.
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            __ctrl.TemplateControl = Me
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Patient No: "))
            Dim __ctrl1 As HtmlInputText = Me.__BuildControltxtPatientID()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl2 As HtmlInputButton = Me.__BuildControlbtSearch()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl3 As Button = Me.__BuildControlbtnSearchPatient()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl4 As HtmlInputButton = Me.__BuildControlbtLoadPatient()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl5 As HtmlInputButton = Me.__BuildControlbtEmiratesID()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl6 As Button = Me.__BuildControlbtnlnkdpatient()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl7 As HtmlInputButton = Me.__BuildControlbtlinked()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl8 As Label = Me.__BuildControllblMLC()
            __parser.AddParsedSubObject(__ctrl8)
            ' LiteralControl text goes out unchanged, so the <br /> markup inside it renders as a
            ' real line break.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf & "Name: "))
            Dim __ctrl9 As HtmlInputText = Me.__BuildControltxtSalutation()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl10 As HtmlInputText = Me.__BuildControltxtPatientName()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Gender: "))
            Dim __ctrl11 As DropDownList = Me.__BuildControlcmbGender()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Age: "))
            Dim __ctrl12 As HtmlInputText = Me.__BuildControltxtAge()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(" Y" & vbCrLf))
            Dim __ctrl13 As HtmlInputText = Me.__BuildControltxtMonths()
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(New LiteralControl(" M" & vbCrLf))
            Dim __ctrl14 As HtmlInputText = Me.__BuildControltxtDays()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(New LiteralControl(" D"))
            ' Two literals in a row simply render back to back.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf & "Address: "))
            Dim __ctrl15 As HtmlInputText = Me.__BuildControltxtAddress1()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl16 As HtmlInputText = Me.__BuildControltxtAddress2()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Mobile: "))
            Dim __ctrl17 As HtmlInputText = Me.__BuildControltxtMobile()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Email: "))
            Dim __ctrl18 As HtmlInputText = Me.__BuildControltxtEmail()
            __parser.AddParsedSubObject(__ctrl18)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf & "Nationality: "))
            Dim __ctrl19 As HtmlInputText = Me.__BuildControltxtNationality()
            __parser.AddParsedSubObject(__ctrl19)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Patient Type: "))
            Dim __ctrl20 As HtmlInputText = Me.__BuildControltxtPatientType()
            __parser.AddParsedSubObject(__ctrl20)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Bed: "))
            Dim __ctrl21 As HtmlGenericControl = Me.__BuildControllblBedNumber()
            __parser.AddParsedSubObject(__ctrl21)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Room: "))
            Dim __ctrl22 As HtmlGenericControl = Me.__BuildControllblRoom()
            __parser.AddParsedSubObject(__ctrl22)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control8())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlTr2() As HtmlTableRow
            Dim __ctrl As HtmlTableRow = New HtmlTableRow()
            ' Held in the Tr2 field like Tr1, so the patient row can be hidden or shown apart from
            ' the bill header row.
            Me.Tr2 = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "Tr2"
            Me.__BuildControl__control7(__ctrl.Cells)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As HtmlTableRowCollection)
            ' Rows render in the order added, with Tr1 (the bill header) above Tr2 (the patient
            ' block). An HtmlTable takes only HtmlTableRow children, so rows go in through the
            ' Rows collection.
            __ctrl.Add(Me.__BuildControlTr1())
            __ctrl.Add(Me.__BuildControlTr2())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControltblpatientdata() As HtmlTable
            Dim __ctrl As HtmlTable = New HtmlTable()
            ' The field lets code reach both rows through tblpatientdata.Rows as well as through
            ' Tr1 and Tr2.
            Me.tblpatientdata = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "tblpatientdata"
            Me.__BuildControl__control4(__ctrl.Rows)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDoctor() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' The doctor is typed as text; no list of values is attached here.
            __ctrl.ID = "txtDoctor"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtGenerateVisit() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btGenerateVisit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btGenerateVisit"
            __ctrl.Value = "Generate Visit"
            ' Hidden but rendered, so script can click it while the user never sees it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblDoctorSetting() As Label
            Dim __ctrl As Label = New Label()
            Me.lblDoctorSetting = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblDoctorSetting"
            ' An empty Label renders as an empty span. A Label writes its Text without HTML
            ' encoding, so text that may hold < or & must be encoded before it is set.
            __ctrl.Text = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRefDoctor() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtRefDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            ' Referral doctor and referral hospital are free-text inputs side by side after the
            ' doctor line.
            __ctrl.ID = "txtRefDoctor"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRefHospital() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtRefHospital = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtRefHospital"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkStaff() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            Me.chkStaff = __ctrl
            __ctrl.TemplateControl = Me
            ' A checkbox posts a value only when ticked. On postback, HtmlInputCheckBox sets
            ' Checked from whether its name appears in the form, so an unticked box reads False.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.ID = "chkStaff"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtStaff() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtStaff = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtStaff"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCustomer() As Label
            Dim __ctrl As Label = New Label()
            Me.lblCustomer = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblCustomer"
            ' A server Label rather than literal text, so the "Customer" caption itself can be
            ' changed or hidden from code.
            __ctrl.Text = "Customer"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtCustomer() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtCustomer = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtCustomer"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtCreditlimit() As Button
            Dim __ctrl As Button = New Button()
            Me.btCreditlimit = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btCreditlimit"
            ' A submit Button, so pressing it posts back; lblCreditlimit next to it starts empty.
            __ctrl.Text = "Credit Limit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCreditlimit() As Label
            Dim __ctrl As Label = New Label()
            Me.lblCreditlimit = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblCreditlimit"
            ' Empty as built, so nothing shows beside the button until Text is set.
            __ctrl.Text = ""
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkScheme() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            Me.chkScheme = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ' The same posting rule as chkStaff applies: only a ticked box sends a value.
            __ctrl.ID = "chkScheme"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtScheme() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtScheme = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtScheme"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnScheme() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnScheme = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnScheme"
            ' Scheme, Scheme Details and Scheme Approval are visible type=button inputs, so none
            ' of them submits form1 by itself.
            __ctrl.Value = "Scheme"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSchemeDetails() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btSchemeDetails = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btSchemeDetails"
            __ctrl.Value = "Scheme Details"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSchemeApproval() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btSchemeApproval = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btSchemeApproval"
            __ctrl.Value = "Scheme Approval"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnChangeScheme() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnChangeScheme = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnChangeScheme"
            __ctrl.Value = "Change Scheme"
            ' Hidden with display:none but still rendered, so only script can click it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnInsurance() As HtmlButton
            Dim __ctrl As HtmlButton = New HtmlButton()
            Me.btnInsurance = __ctrl
            __ctrl.TemplateControl = Me
            ' HtmlButton renders a <button> element, whose default type in HTML is submit;
            ' type="button" stops a click from submitting form1.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnInsurance"
            Dim __parser As IParserAccessor = __ctrl
            ' The caption goes in as child content rather than through a Value property.
            __parser.AddParsedSubObject(New LiteralControl("Insurance"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPackage() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPackage = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtPackage"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSearchByPack() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btSearchByPack = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btSearchByPack"
            ' The caption reads "Load Package"; like btnPkDoctor beside it, this is a visible
            ' type=button input that posts nothing by itself.
            __ctrl.Value = "Load Package"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPkDoctor() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnPkDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnPkDoctor"
            __ctrl.Value = "Package Doctors"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtRemarks() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtRemarks = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtRemarks"
            ' Remarks is a single-line text input.
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAvailableDiscount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' A label, so the available discount is shown but not posted back.
            Me.lblAvailableDiscount = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblAvailableDiscount"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkClsReq() As CheckBox
            Dim __ctrl As CheckBox = New CheckBox()
            Me.chkClsReq = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "chkClsReq"
            ' A WebControls CheckBox renders the input together with a <label for> that holds its
            ' Text, so clicking the words ticks the box.
            __ctrl.Text = "Close Request"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPatientDataDiv() As HtmlGenericControl
            ' The div wraps the patient table and the lines of inputs below it; as a server
            ' control with an ID, the whole block can be hidden at once.
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.PatientDataDiv = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "PatientDataDiv"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' The table goes first, so the bill header and patient rows sit above the doctor,
            ' referral, staff, customer, scheme, package and remarks lines.
            Dim __ctrl1 As HtmlTable = Me.__BuildControltblpatientdata()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Doctor: "))
            Dim __ctrl2 As HtmlInputText = Me.__BuildControltxtDoctor()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl3 As HtmlInputButton = Me.__BuildControlbtGenerateVisit()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl4 As Label = Me.__BuildControllblDoctorSetting()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Referral Doctor: "))
            Dim __ctrl5 As HtmlInputText = Me.__BuildControltxtRefDoctor()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Referral Hospital: "))
            Dim __ctrl6 As HtmlInputText = Me.__BuildControltxtRefHospital()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf & "Staff: "))
            Dim __ctrl7 As HtmlInputCheckBox = Me.__BuildControlchkStaff()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl8 As HtmlInputText = Me.__BuildControltxtStaff()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl9 As Label = Me.__BuildControllblCustomer()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(": "))
            Dim __ctrl10 As HtmlInputText = Me.__BuildControltxtCustomer()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl11 As Button = Me.__BuildControlbtCreditlimit()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl12 As Label = Me.__BuildControllblCreditlimit()
            __parser.AddParsedSubObject(__ctrl12)
            ' Each <br /> in these literals starts a new line: staff and customer, then scheme and
            ' its buttons, then package, then remarks.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf & "Scheme: "))
            Dim __ctrl13 As HtmlInputCheckBox = Me.__BuildControlchkScheme()
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl14 As HtmlInputText = Me.__BuildControltxtScheme()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl15 As HtmlInputButton = Me.__BuildControlbtnScheme()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl16 As HtmlInputButton = Me.__BuildControlbtSchemeDetails()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl17 As HtmlInputButton = Me.__BuildControlbtSchemeApproval()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl18 As HtmlInputButton = Me.__BuildControlbtnChangeScheme()
            __parser.AddParsedSubObject(__ctrl18)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl19 As HtmlButton = Me.__BuildControlbtnInsurance()
            __parser.AddParsedSubObject(__ctrl19)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf & "Package: "))
            Dim __ctrl20 As HtmlInputText = Me.__BuildControltxtPackage()
            __parser.AddParsedSubObject(__ctrl20)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl21 As HtmlInputButton = Me.__BuildControlbtSearchByPack()
            __parser.AddParsedSubObject(__ctrl21)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl22 As HtmlInputButton = Me.__BuildControlbtnPkDoctor()
            __parser.AddParsedSubObject(__ctrl22)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf & "Remarks: "))
            Dim __ctrl23 As HtmlInputText = Me.__BuildControltxtRemarks()
            __parser.AddParsedSubObject(__ctrl23)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Available Discount: "))
            Dim __ctrl24 As HtmlGenericControl = Me.__BuildControllblAvailableDiscount()
            __parser.AddParsedSubObject(__ctrl24)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl25 As CheckBox = Me.__BuildControlchkClsReq()
            __parser.AddParsedSubObject(__ctrl25)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnCommonProcedure() As HtmlButton
            Dim __ctrl As HtmlButton = New HtmlButton()
            Me.btnCommonProcedure = __ctrl
            __ctrl.TemplateControl = Me
            ' type="button" with the caption as child content, as with btnInsurance, so a click
            ' does not submit the form.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnCommonProcedure"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Common Procedures"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnAdvance() As HtmlButton
            Dim __ctrl As HtmlButton = New HtmlButton()
            Me.btnAdvance = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ' Same as btnCommonProcedure: a <button> that its type keeps from submitting.
            __ctrl.ID = "btnAdvance"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Advance"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnDiscount() As HtmlButton
            Dim __ctrl As HtmlButton = New HtmlButton()
            Me.btnDiscount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnDiscount"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Discount"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtClearGrid() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btClearGrid = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btClearGrid"
            ' Clear Lines and Recalculate are visible type=button inputs; a click posts nothing by
            ' itself.
            __ctrl.Value = "Clear Lines"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtRecalculate() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btRecalculate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btRecalculate"
            __ctrl.Value = "Recalculate"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnApplyDiscount() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            ' No page field is set for this button, so code can reach it only through
            ' FindControl("btnApplyDiscount").
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnApplyDiscount"
            __ctrl.Value = "Apply Discount"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtProcremark() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtProcremark = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            ' A TextBox takes its Text from the post on each postback and raises TextChanged when
            ' it differs from the previous value.
            __ctrl.ID = "txtProcremark"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblInsured() As Label
            Dim __ctrl As Label = New Label()
            Me.lblInsured = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblInsured"
            ' Insured, Rejected and Approval Required all start visible with fixed words, and
            ' nothing here hides them.
            __ctrl.Text = "Insured"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblRejected() As Label
            Dim __ctrl As Label = New Label()
            Me.lblRejected = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblRejected"
            __ctrl.Text = "Rejected"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblApprovalReqd() As Label
            Dim __ctrl As Label = New Label()
            Me.lblApprovalReqd = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblApprovalReqd"
            __ctrl.Text = "Approval Required"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtAmount() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btAmount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btAmount"
            __ctrl.Value = "Amount"
            ' btAmount, btDeleteBillDetl, btSplitQty, btGetTax and btCheckInsurance are all
            ' rendered but hidden, so script can click them by id while the user sees none of
            ' them.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtDeleteBillDetl() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btDeleteBillDetl = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btDeleteBillDetl"
            __ctrl.Value = "Delete Line"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSplitQty() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btSplitQty = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btSplitQty"
            __ctrl.Value = "Split Quantity"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtGetTax() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btGetTax = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btGetTax"
            __ctrl.Value = "Tax"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtCheckInsurance() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btCheckInsurance = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btCheckInsurance"
            __ctrl.Value = "Check Insurance"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDuplicateMsgContianer() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.DuplicateMsgContianer = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DuplicateMsgContianer"
            ' An empty hidden div: showing it displays nothing until content is put into it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblGross() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblGross = __ctrl
            __ctrl.TemplateControl = Me
            ' The totals labels start empty; on an HtmlGenericControl, InnerText writes encoded
            ' text and InnerHtml writes raw markup.
            __ctrl.ID = "lblGross"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblDiscount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblDiscount = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblDiscount"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblNet() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblNet = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblNet"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTaxtitle() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            ' Despite the lbl prefix this is a td; as a server cell with an ID, hiding it removes
            ' the Tax caption cell from the row.
            Me.lblTaxtitle = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblTaxtitle"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Tax"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTax() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblTax = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblTax"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbltdtax() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            ' Holds lblTax as its only child, so hiding this cell hides the amount too; hiding it
            ' without lblTaxtitle leaves the caption with no value beside it.
            Me.lbltdtax = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lbltdtax"
            Dim __parser As IParserAccessor = __ctrl
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControllblTax()
            __parser.AddParsedSubObject(__ctrl1)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCesstitle() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            ' The Cess pair follows the Tax pair in the same row and can be hidden the same way,
            ' caption cell and amount cell together.
            Me.lblCesstitle = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblCesstitle"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Cess"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCess() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblCess = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblCess"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbltdcess() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            Me.lbltdcess = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lbltdcess"
            Dim __parser As IParserAccessor = __ctrl
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControllblCess()
            __parser.AddParsedSubObject(__ctrl1)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblDuduct() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' The ID keeps the spelling lblDuduct, and any code or script that uses it must match
            ' that spelling exactly.
            Me.lblDuduct = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblDuduct"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCoPayment() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' Deduction, co-payment, non-insured, credit and patient pay form the second totals
            ' row, each an empty label.
            Me.lblCoPayment = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblCoPayment"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblNonInsured() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblNonInsured = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblNonInsured"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCreditAmount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblCreditAmount = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblCreditAmount"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientPay() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblPatientPay = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblPatientPay"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAdvance() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' Advance and final amount make up the third row.
            Me.lblAdvance = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblAdvance"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblFinalAmount() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblFinalAmount = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblFinalAmount"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblNetAmt() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' The first label of the second totals table, which lists net, tax, credit, payable
            ' and bill amounts in a single row.
            Me.lblNetAmt = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblNetAmt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTaxHead() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            ' A second tax caption cell for the lower table, separate from lblTaxtitle; TaxHeadAmt
            ' must be hidden along with it to keep the row even.
            Me.TaxHead = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "TaxHead"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Tax Amount"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTaxAmt() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblTaxAmt = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblTaxAmt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTaxHeadAmt() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            ' Holds lblTaxAmt as its only child, so hiding the cell hides that amount.
            Me.TaxHeadAmt = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "TaxHeadAmt"
            Dim __parser As IParserAccessor = __ctrl
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControllblTaxAmt()
            __parser.AddParsedSubObject(__ctrl1)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCreditAmt() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblCreditAmt = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblCreditAmt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPatientPayable() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblPatientPayable = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblPatientPayable"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblFinalAmt() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            ' Captioned Bill Amount; it is a separate control from lblFinalAmount above, which is
            ' captioned Final Amount.
            Me.lblFinalAmt = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblFinalAmt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtNew() As Button
            Dim __ctrl As Button = New Button()
            Me.btNew = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btNew"
            ' New, Edit, Save, Delete and Cancel are submit Buttons, so each click is a postback;
            ' Enabled and Visible are kept in view state, so a change the server makes to them
            ' lasts across postbacks.
            __ctrl.Text = "New"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtEdit() As Button
            Dim __ctrl As Button = New Button()
            Me.btEdit = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btEdit"
            __ctrl.Text = "Edit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtSave() As Button
            Dim __ctrl As Button = New Button()
            Me.btSave = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btSave"
            __ctrl.Text = "Save"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtDelete() As Button
            Dim __ctrl As Button = New Button()
            Me.btDelete = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btDelete"
            __ctrl.Text = "Delete"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtCancel() As Button
            Dim __ctrl As Button = New Button()
            Me.btCancel = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btCancel"
            __ctrl.Text = "Cancel"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtDeleteBill() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btDeleteBill = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btDeleteBill"
            ' Captioned "Cancel Bill" but, unlike the btCancel Button beside it, this is a
            ' type=button input that submits nothing by itself.
            __ctrl.Value = "Cancel Bill"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnPrint() As Button
            Dim __ctrl As Button = New Button()
            Me.btnPrint = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btnPrint"
            ' Print is a submit Button too, so its click posts back.
            __ctrl.Text = "Print"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnHold() As HtmlButton
            Dim __ctrl As HtmlButton = New HtmlButton()
            Me.btnHold = __ctrl
            __ctrl.TemplateControl = Me
            ' A <button> that type="button" keeps from submitting, as with btnInsurance.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnHold"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Hold"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnHoldSave() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnHoldSave = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnHoldSave"
            __ctrl.Value = "Save Hold"
            ' Hidden but rendered, so script can click it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnUnhold() As HtmlButton
            Dim __ctrl As HtmlButton = New HtmlButton()
            Me.btnUnhold = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnUnhold"
            ' With Visible = False it is left out of the HTML, unlike btnHold, so it can appear
            ' only after the server sets Visible to True.
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Unhold"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnHoldDetails() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnHoldDetails = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnHoldDetails"
            ' Held Bills and Release Lock are visible type=button inputs; neither submits the form
            ' by itself.
            __ctrl.Value = "Held Bills"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnReleaseLock() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnReleaseLock = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnReleaseLock"
            __ctrl.Value = "Release Lock"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCloseButton() As Button
            Dim __ctrl As Button = New Button()
            Me.CloseButton = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CloseButton"
            ' A server Button that posts back, separate from the plain window.close() button in
            ' DivRightCloseButton.
            __ctrl.Text = "Close"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtValidate() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btValidate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btValidate"
            __ctrl.Value = "Validate"
            ' Hidden but rendered, so script can click it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtBillSave() As Button
            Dim __ctrl As Button = New Button()
            Me.btBillSave = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "btBillSave"
            __ctrl.Text = "Save Bill"
            ' A submit Button hidden with display:none: it is still rendered, so script can click
            ' it to post the form through UpdatePanel1, while the user never sees it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnContinueSave() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnContinueSave = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnContinueSave"
            __ctrl.Value = "Continue Save"
            ' Hidden but rendered like btValidate; as a type=button input, a script click posts
            ' nothing by itself.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblEDTitle() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("label")
            Me.lblEDTitle = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblEDTitle"
            Dim __parser As IParserAccessor = __ctrl
            ' The popup's heading, fixed in the markup.
            __parser.AddParsedSubObject(New LiteralControl("Employee Details"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivEDTitle() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divEDTitle = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divEDTitle"
            Dim __parser As IParserAccessor = __ctrl
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControllblEDTitle()
            __parser.AddParsedSubObject(__ctrl1)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEDName() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtEDName = __ctrl
            __ctrl.TemplateControl = Me
            ' The employee details use WebControls TextBoxes, unlike the HtmlInputText fields
            ' above; each one takes the skin and takes its Text from the post on each postback.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtEDName"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEDStaff() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtEDStaff = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtEDStaff"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEDAge() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtEDAge = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtEDAge"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEDCompany() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtEDCompany = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtEDCompany"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEDDepartment() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtEDDepartment = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtEDDepartment"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEDDesignation() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtEDDesignation = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtEDDesignation"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEDDoj() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtEDDoj = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtEDDoj"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control356() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            __ctrl.TemplateControl = Me
            Dim __parser As IParserAccessor = __ctrl
            ' Caption cell for the relation; neither this cell nor the next one has an ID, only
            ' the row does.
            __parser.AddParsedSubObject(New LiteralControl("Relation"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtEDRelation() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.txtEDRelation = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtEDRelation"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control357() As HtmlTableCell
            Dim __ctrl As HtmlTableCell = New HtmlTableCell("td")
            __ctrl.TemplateControl = Me
            Dim __parser As IParserAccessor = __ctrl
            Dim __ctrl1 As TextBox = Me.__BuildControltxtEDRelation()
            __parser.AddParsedSubObject(__ctrl1)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control355(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control356())
            ' The cells go in caption first, then the text box.
            __ctrl.Add(Me.__BuildControl__control357())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControltrEDRelation() As HtmlTableRow
            Dim __ctrl As HtmlTableRow = New HtmlTableRow()
            ' The only server row in this table; the others are literal <tr> markup, so the
            ' relation row alone can be hidden. RegistrationBLL.GetPatientEmployeeDetails gives
            ' Rec_Desc only through the dependant join.
            Me.trEDRelation = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "trEDRelation"
            Me.__BuildControl__control355(__ctrl.Cells)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivEmpDepMain() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divEmpDepMain = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divEmpDepMain"
            ' A title attribute on the div is what jQuery UI's dialog shows as its heading when no
            ' title option is given.
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Employee Details")
            ' Hidden until script shows it, but kept in the HTML so the script can find it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControldivEDTitle()
            __parser.AddParsedSubObject(__ctrl1)
            ' The literals carry the table markup, so the server TextBoxes sit inside raw <td>
            ' tags; the <table> opened here is closed by the literal after trEDRelation.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<table>" & vbCrLf & "<tr><td>Name</td><td>"))
            Dim __ctrl2 As TextBox = Me.__BuildControltxtEDName()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf & "<tr><td>Staff Code</td><td>"))
            Dim __ctrl3 As TextBox = Me.__BuildControltxtEDStaff()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf & "<tr><td>Age</td><td>"))
            Dim __ctrl4 As TextBox = Me.__BuildControltxtEDAge()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf & "<tr><td>Company</td><td>"))
            Dim __ctrl5 As TextBox = Me.__BuildControltxtEDCompany()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf & "<tr><td>Department</td><td>"))
            Dim __ctrl6 As TextBox = Me.__BuildControltxtEDDepartment()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf & "<tr><td>Designation</td><td>"))
            Dim __ctrl7 As TextBox = Me.__BuildControltxtEDDesignation()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf & "<tr><td>Date of Joining</td><td>"))
            Dim __ctrl8 As TextBox = Me.__BuildControltxtEDDoj()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf))
            Dim __ctrl9 As HtmlTableRow = Me.__BuildControltrEDRelation()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</table>" & vbCrLf))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control396(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' Footer of rptinsurancelist: it writes only the closing </table>, so whatever renders
            ' before it must open the table.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</table>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptinsurancelist() As Repeater
            Dim __ctrl As Repeater = New Repeater()
            Me.rptinsurancelist = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "rptinsurancelist"
            ' On DataBind the Repeater builds the header once, the item template once per row and
            ' the footer once; three insurances give a header, three items and a footer. With no
            ' rows, the header and footer are still built, so the table still opens and closes.
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control391))
            ' InstantiateIn calls the build method with each new container, so every item gets its
            ' own fresh controls.
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control392))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control396))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnInsSelect() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnInsSelect = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnInsSelect"
            ' Select and Insurance List are visible type=button inputs; a click posts nothing by
            ' itself.
            __ctrl.Value = "Select"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnInsuranceSelector() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnInsuranceSelector = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnInsuranceSelector"
            __ctrl.Value = "Insurance List"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtbindinsurancegrid() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btbindinsurancegrid = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btbindinsurancegrid"
            __ctrl.Value = "Insurance Grid"
            ' Hidden but rendered, so script can click it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display:none")
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivInsuranceOpen() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divInsuranceOpen = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divInsuranceOpen"
            ' As with divEmpDepMain, the title attribute supplies a jQuery UI dialog heading, and
            ' display:none keeps the popup out of sight while it stays in the HTML.
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Insurance")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<table>" & vbCrLf))
            Dim __ctrl1 As HtmlTableRow = Me.__BuildControltrTpa()
            __parser.AddParsedSubObject(__ctrl1)
            ' A two-column details table, with Insurance and Policy on the first row and Scheme
            ' and Policy No on the second; the repeater and the three buttons come after the
            ' table, outside it.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<tr><td>Insurance</td><td>:</td><td>"))
            Dim __ctrl2 As Label = Me.__BuildControllblInsurance()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl("</td><td>Policy</td><td>:</td><td>"))
            Dim __ctrl3 As Label = Me.__BuildControllblPolicy()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf & "<tr><td>Scheme</td><td>:</td><td>"))
            Dim __ctrl4 As Label = Me.__BuildControllblScheme()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl("</td><td>Policy No</td><td>:</td><td>"))
            Dim __ctrl5 As Label = Me.__BuildControllblPolicyNo()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl("</td></tr>" & vbCrLf & "</table>" & vbCrLf))
            Dim __ctrl6 As HtmlInputButton = Me.__BuildControlbtnInsurence()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl7 As Repeater = Me.__BuildControlrptinsurancelist()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl8 As HtmlInputButton = Me.__BuildControlbtnInsSelect()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl9 As HtmlInputButton = Me.__BuildControlbtnInsuranceSelector()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl10 As HtmlInputButton = Me.__BuildControlbtbindinsurancegrid()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control397(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' Opens the package-doctor table and writes its header row; control403 writes the
            ' matching </table>.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<table>" & vbCrLf & "<tr><th>Sl#</th><th>Procedure</th><th>Doctor</th></tr>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control399() As DataBoundLiteralControl
            ' Three static strings and two bound strings render interleaved: static 0, bound 0,
            ' static 1, bound 1, static 2. With Slno 1 and Procedure "CBC", a row starts
            ' <tr><td>1</td><td>CBC</td><td>, leaving the third cell open for the dropdown and the
            ' hidden fields after it.
            Dim __ctrl As New DataBoundLiteralControl(3, 2)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "<tr>" & vbCrLf & "<td>")
            __ctrl.SetStaticString(1, "</td>" & vbCrLf & "<td>")
            __ctrl.SetStaticString(2, "</td>" & vbCrLf & "<td>" & vbCrLf)
            ' DataBinding fires for each item as the repeater is data-bound, and the two bound
            ' strings are filled at that point.
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control399
            Return __ctrl
        End Function

        Public Sub __DataBind__control399(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' DataItem is the source row only during data binding; when items are rebuilt from
            ' view state on a postback it is Nothing, and this handler does not run.
            container = CType(target.BindingContainer, RepeaterItem)
            ' HtmlEncode keeps markup in the data as text: a procedure named A<B renders as
            ' A&lt;B. CurrentCulture formats numbers by the request's culture, so a decimal 2.5
            ' reads "2,5" under a culture with a decimal comma; DBNull gives "".
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("Slno"), CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("Procedure"), CultureInfo.CurrentCulture)))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control400() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            ' No page field is set, since there is one dropdown per row. The RepeaterItem is a
            ' naming container, so each copy gets its own UniqueID and is found through that
            ' item's FindControl("cmbDoctor"). As built, it has no items.
            __ctrl.ID = "cmbDoctor"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control401() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' The ID repeats in every row, but each item's naming container makes the rendered
            ' name unique.
            __ctrl.ID = "hfdocode"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control401
            Return __ctrl
        End Function

        Public Sub __DataBinding__control401(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Takes the row's DO_CODE; as with the SC_CODE binding, it runs only during data
            ' binding, and a null gives an empty value.
            target.Value = Convert.ToString(container.DataItem("DO_CODE"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control402() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfDoctor"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control402
            Return __ctrl
        End Function

        Public Sub __DataBinding__control402(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(target.BindingContainer, RepeaterItem)
            ' Takes the row's Doctor column. Between them, the three bindings need Slno,
            ' Procedure, DO_CODE and Doctor in each row; with a DataTable source, a column the row
            ' lacks makes binding throw.
            target.Value = Convert.ToString(container.DataItem("Doctor"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control398(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' The bound literal opens the row and fills the first two cells; the dropdown and the
            ' two hidden fields then go into the third cell, which the last literal ends with
            ' </td></tr>.
            Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control399()
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As DropDownList = Me.__BuildControl__control400()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControl__control401()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl4 As HtmlInputHidden = Me.__BuildControl__control402()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control403(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' Footer that closes the table control397 opens; it is built once, after the last
            ' item.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</table>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptPackageDoctor() As Repeater
            Dim __ctrl As Repeater = New Repeater()
            Me.rptPackageDoctor = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "rptPackageDoctor"
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control397))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control398))
            ' Header, item and footer templates work as for rptinsurancelist; with no rows, only
            ' the header row and the closing tag render.
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control403))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlapplyBTN() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.applyBTN = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "applyBTN"
            ' The popup's Apply button is a type=button input, so a click posts nothing by itself.
            __ctrl.Value = "Apply"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivPkDoctor() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divPkDoctor = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divPkDoctor"
            ' The title attribute supplies the dialog heading, as with the other popups, and
            ' display:none hides the div until script shows it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Package Doctors")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl1 As Repeater = Me.__BuildControlrptPackageDoctor()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl2 As HtmlInputButton = Me.__BuildControlapplyBTN()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdbillno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' The first of the hidden fields. Each one renders <input type="hidden">; its Value
            ' posts with the form and is loaded back into Value on postback, so state written into
            ' it survives round trips.
            Me.hdbillno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Renaming the ID changes the rendered id and the posted name, and any script that
            ' reads the field relies on both.
            __ctrl.ID = "hdbillno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdbmcslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' HtmlInputHidden raises ServerChange when the posted value differs from the one it
            ' last held, if a handler is attached.
            Me.hdbmcslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdbmcslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnHoldSlno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnHoldSlno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnHoldSlno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdfrom() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdfrom = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdfrom"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdipno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdipno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdipno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnBillDate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnBillDate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnBillDate"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnBlockCreditbillNonRegPat() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnBlockCreditbillNonRegPat = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnBlockCreditbillNonRegPat"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnBlockIPCreditBL() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnBlockIPCreditBL = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnBlockIPCreditBL"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdncancelRights() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdncancelRights = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdncancelRights"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnChanged() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnChanged = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Values containing quotes or & are attribute-encoded on output and decoded by the
            ' browser, so they come back in the post unchanged.
            __ctrl.ID = "hdnChanged"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnconsoleedit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnconsoleedit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnconsoleedit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDiagnosticCenter() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDiagnosticCenter = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDiagnosticCenter"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDigitalPrint() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDigitalPrint = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDigitalPrint"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDonor() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDonor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDonor"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDueAlert() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDueAlert = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDueAlert"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDuplicateItem() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDuplicateItem = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDuplicateItem"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDuplicateSaveBool() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnDuplicateSaveBool = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDuplicateSaveBool"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnipop() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnipop = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnipop"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnManRefDoCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnManRefDoCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnManRefDoCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnManRefHosCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnManRefHosCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnManRefHosCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnNetAmount() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnNetAmount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnNetAmount"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnopcslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnopcslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnopcslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnopno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnopno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnopno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPrevCash() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnPrevCash = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnPrevCash"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnRadAccepted() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnRadAccepted = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnRadAccepted"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnUserShift() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnUserShift = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnUserShift"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdoucode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdoucode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdoucode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdPatientPayable() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdPatientPayable = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdPatientPayable"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdptno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdptno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdptno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdptype() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdptype = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdptype"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdvisitslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdvisitslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdvisitslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfaccountno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfaccountno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfaccountno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfActiveCustomer() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfActiveCustomer = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfActiveCustomer"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfActiveUniqueNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfActiveUniqueNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfActiveUniqueNo"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfapprovalreqd() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfapprovalreqd = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfapprovalreqd"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfAutoPackage() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfAutoPackage = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfAutoPackage"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbalancecashreturn() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbalancecashreturn = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbalancecashreturn"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfBalanceRounded() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfBalanceRounded = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfBalanceRounded"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbank() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbank = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbank"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfBanktrantype() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfBanktrantype = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfBanktrantype"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbdcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbdcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbdcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfBkccode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfBkccode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfBkccode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmccardappcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmccardappcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmccardappcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmccardexpdate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmccardexpdate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmccardexpdate"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmccardname() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmccardname = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmccardname"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmccardno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmccardno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmccardno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmdcexpiry() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmdcexpiry = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmdcexpiry"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmncard() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmncard = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmncard"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmncash() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmncash = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmncash"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmncheque() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmncheque = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmncheque"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmnchequeno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmnchequeno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmnchequeno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmncolcash() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmncolcash = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmncolcash"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmncollectedcash() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmncollectedcash = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmncollectedcash"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfbmncredit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfbmncredit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfbmncredit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfBpcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfBpcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfBpcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfcardappcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfcardappcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfcardappcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfcardexpiry() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfcardexpiry = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfcardexpiry"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfCashType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfCashType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfCashType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfccauthcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfccauthcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfccauthcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfCompliType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfCompliType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfCompliType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfcopabased() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfcopabased = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfcopabased"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfcopay() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfcopay = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfcopay"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfCounter() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfCounter = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfCounter"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfCreditExcldProcd() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfCreditExcldProcd = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfCreditExcldProcd"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfcreditlimiamt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfcreditlimiamt = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfcreditlimiamt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfCreditType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfCreditType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfCreditType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfDayClose() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfDayClose = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfDayClose"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfDeadcons() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfDeadcons = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfDeadcons"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfDeductamt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfDeductamt = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfDeductamt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfdeductperc() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfdeductperc = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfdeductperc"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfdeleteDiscAmt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfdeleteDiscAmt = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfdeleteDiscAmt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfdmcslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfdmcslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfdmcslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfeditapprovalcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfeditapprovalcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfeditapprovalcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfeditDiscAmt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfeditDiscAmt = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfeditDiscAmt"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhffinalptpayable() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hffinalptpayable = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hffinalptpayable"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfID() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfID = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfID"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfifsepbill() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfifsepbill = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfifsepbill"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfindex() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfindex = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfindex"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfInNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfInNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfInNo"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfinsslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfinsslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfinsslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfIpcredittype() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfIpcredittype = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfIpcredittype"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfIsCancelled() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfIsCancelled = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfIsCancelled"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfisconsolidated() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfisconsolidated = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfisconsolidated"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfisSettled() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfisSettled = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfisSettled"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfmhcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfmhcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfmhcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfOpCredit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfOpCredit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfOpCredit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfOpCreditColl() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfOpCreditColl = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfOpCreditColl"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfopcslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfopcslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfopcslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfoucode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfoucode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfoucode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfoutletwiseitem() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfoutletwiseitem = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfoutletwiseitem"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfPartial() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfPartial = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfPartial"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfPcCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfPcCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfPcCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfPccType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfPccType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfPccType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfPendingSelection() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfPendingSelection = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfPendingSelection"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfprevbmcslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfprevbmcslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfprevbmcslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfProCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfProCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfProCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfProRateEdit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfProRateEdit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfProRateEdit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfProSlNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfProSlNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfProSlNo"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfptPymentType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfptPymentType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfptPymentType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfrccode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfrccode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfrccode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfreason() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfreason = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfreason"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfRegPatientOnly() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfRegPatientOnly = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfRegPatientOnly"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfRoundFigure() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfRoundFigure = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfRoundFigure"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfSchemeCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfSchemeCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfSchemeCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfschemeitemonly() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfschemeitemonly = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfschemeitemonly"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfschemename() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfschemename = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfschemename"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfshw_Discount() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfshw_Discount = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfshw_Discount"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfSlNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfSlNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfSlNo"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfSplitBill() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfSplitBill = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfSplitBill"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfSwcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfSwcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfSwcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhfuserCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hfuserCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hfuserCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidacceptAthority() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidacceptAthority = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidacceptAthority"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidacceptCategory() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidacceptCategory = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidacceptCategory"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidadvance() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidadvance = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidadvance"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidaliasbased() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidaliasbased = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidaliasbased"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidBillUser() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidBillUser = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBillUser"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidcatselectstatatus() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidcatselectstatatus = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidcatselectstatatus"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCustCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidCustCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidCustCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDecimal() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidDecimal = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidDecimal"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidDocCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidDocCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidDocCode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidFrom() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidFrom = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidFrom"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidInhouse() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidInhouse = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidInhouse"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidinsslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidinsslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidinsslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidMhcGst() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidMhcGst = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidMhcGst"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidMode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidMode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidMode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidnameedit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidnameedit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidnameedit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidNationality() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidNationality = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidNationality"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidOrgAdvance() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidOrgAdvance = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidOrgAdvance"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidOrgPtpay() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidOrgPtpay = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidOrgPtpay"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPackage() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPackage = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPackage"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPartialpay() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPartialpay = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPartialpay"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPatientID() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPatientID = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPatientID"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPatientType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPatientType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPatientType"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPayroll() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPayroll = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPayroll"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidpkcode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidpkcode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidpkcode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPrevCredit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPrevCredit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPrevCredit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidPrslno() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPrslno = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPrslno"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidrateedit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidrateedit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidrateedit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidrateeditrights() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidrateeditrights = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidrateeditrights"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidRefDoctor() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidRefDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidRefDoctor"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidRefHospital() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidRefHospital = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidRefHospital"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidrefund() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidrefund = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidrefund"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidSalutation() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidSalutation = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSalutation"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidScheme() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidScheme = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidScheme"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidStaff() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidStaff = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidStaff"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidStaffCucode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidStaffCucode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidStaffCucode"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidStaffCust() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidStaffCust = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidStaffCust"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTaxchange() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidTaxchange = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidTaxchange"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTaxOnNet() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidTaxOnNet = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidTaxOnNet"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTaxReqd() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidTaxReqd = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidTaxReqd"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidVisit() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidVisit = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidVisit"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidVisitDate() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidVisitDate = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidVisitDate"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The content template of UpdatePanel1: the bill and patient header, the bill lines
        ''' (BillingGridDiv), the totals, the buttons, the popups the page script opens and the
        ''' hidden fields the code-behind keeps its state in. Inside the panel, they all go back to
        ''' the browser on each partial postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            ' __ctrl is the container that UpdatePanel1 gives its content template; everything
            ' added to it renders inside the panel's element and is replaced as one block on each
            ' partial postback.
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControlTitle()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' PatientDataDiv comes right after the heading and ahead of the procedure and discount
            ' buttons.
            Dim __ctrl2 As HtmlGenericControl = Me.__BuildControlPatientDataDiv()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf))
            Dim __ctrl3 As HtmlButton = Me.__BuildControlbtnCommonProcedure()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl4 As HtmlButton = Me.__BuildControlbtnAdvance()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl5 As HtmlButton = Me.__BuildControlbtnDiscount()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl6 As HtmlInputButton = Me.__BuildControlbtClearGrid()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl7 As HtmlInputButton = Me.__BuildControlbtRecalculate()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf & "Discount Authority: "))
            ' Discount authority, reason, the apply button and the procedure remark share one line
            ' after the action buttons.
            Dim __ctrl8 As DropDownList = Me.__BuildControlDdlAuthority()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Reason: "))
            Dim __ctrl9 As TextBox = Me.__BuildControltxtreason()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl10 As HtmlInputButton = Me.__BuildControlbtnApplyDiscount()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "Procedure Remark: "))
            Dim __ctrl11 As TextBox = Me.__BuildControltxtProcremark()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<br />" & vbCrLf))
            Dim __ctrl12 As Label = Me.__BuildControllblInsured()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl13 As Label = Me.__BuildControllblRejected()
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl14 As Label = Me.__BuildControllblApprovalReqd()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' The bill lines sit between the insurance status labels and the hidden line-action
            ' buttons.
            Dim __ctrl15 As HtmlGenericControl = Me.__BuildControlBillingGridDiv()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl16 As HtmlInputButton = Me.__BuildControlbtAmount()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl17 As HtmlInputButton = Me.__BuildControlbtDeleteBillDetl()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl18 As HtmlInputButton = Me.__BuildControlbtSplitQty()
            __parser.AddParsedSubObject(__ctrl18)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl19 As HtmlInputButton = Me.__BuildControlbtGetTax()
            __parser.AddParsedSubObject(__ctrl19)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl20 As HtmlInputButton = Me.__BuildControlbtCheckInsurance()
            __parser.AddParsedSubObject(__ctrl20)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl21 As HtmlGenericControl = Me.__BuildControlDuplicateMsgContianer()
            __parser.AddParsedSubObject(__ctrl21)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' The totals tables are literal markup; only the amount labels and the tax and cess
            ' cells are server controls.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<table>" & vbCrLf & "<tr>" & vbCrLf & "<td>Gross</td><td>"))
            Dim __ctrl22 As HtmlGenericControl = Me.__BuildControllblGross()
            __parser.AddParsedSubObject(__ctrl22)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Discount</td><td>"))
            Dim __ctrl23 As HtmlGenericControl = Me.__BuildControllblDiscount()
            __parser.AddParsedSubObject(__ctrl23)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Net</td><td>"))
            Dim __ctrl24 As HtmlGenericControl = Me.__BuildControllblNet()
            __parser.AddParsedSubObject(__ctrl24)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf))
            ' Server td cells placed directly between literal td markup render as <td> elements
            ' with ids; the row keeps its column count only while they are all shown.
            Dim __ctrl25 As HtmlTableCell = Me.__BuildControllblTaxtitle()
            __parser.AddParsedSubObject(__ctrl25)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl26 As HtmlTableCell = Me.__BuildControllbltdtax()
            __parser.AddParsedSubObject(__ctrl26)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl27 As HtmlTableCell = Me.__BuildControllblCesstitle()
            __parser.AddParsedSubObject(__ctrl27)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl28 As HtmlTableCell = Me.__BuildControllbltdcess()
            __parser.AddParsedSubObject(__ctrl28)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td>Deduction</td><td>"))
            Dim __ctrl29 As HtmlGenericControl = Me.__BuildControllblDuduct()
            __parser.AddParsedSubObject(__ctrl29)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Co-payment</td><td>"))
            Dim __ctrl30 As HtmlGenericControl = Me.__BuildControllblCoPayment()
            __parser.AddParsedSubObject(__ctrl30)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Non-insured</td><td>"))
            Dim __ctrl31 As HtmlGenericControl = Me.__BuildControllblNonInsured()
            __parser.AddParsedSubObject(__ctrl31)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Credit</td><td>"))
            Dim __ctrl32 As HtmlGenericControl = Me.__BuildControllblCreditAmount()
            __parser.AddParsedSubObject(__ctrl32)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Patient Pay</td><td>"))
            Dim __ctrl33 As HtmlGenericControl = Me.__BuildControllblPatientPay()
            __parser.AddParsedSubObject(__ctrl33)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "</tr>" & vbCrLf & "<tr>" & vbCrLf & "<td>Advance</td><td>"))
            Dim __ctrl34 As HtmlGenericControl = Me.__BuildControllblAdvance()
            __parser.AddParsedSubObject(__ctrl34)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Final Amount</td><td>"))
            Dim __ctrl35 As HtmlGenericControl = Me.__BuildControllblFinalAmount()
            __parser.AddParsedSubObject(__ctrl35)
            ' A single literal closes the first totals table and opens the second.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "</tr>" & vbCrLf & "</table>" & vbCrLf & "<table>" & vbCrLf & "<tr>" & vbCrLf & "<td>Net Amount</td><td>"))
            Dim __ctrl36 As HtmlGenericControl = Me.__BuildControllblNetAmt()
            __parser.AddParsedSubObject(__ctrl36)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf))
            Dim __ctrl37 As HtmlTableCell = Me.__BuildControlTaxHead()
            __parser.AddParsedSubObject(__ctrl37)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl38 As HtmlTableCell = Me.__BuildControlTaxHeadAmt()
            __parser.AddParsedSubObject(__ctrl38)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<td>Credit Amount</td><td>"))
            Dim __ctrl39 As HtmlGenericControl = Me.__BuildControllblCreditAmt()
            __parser.AddParsedSubObject(__ctrl39)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Patient Payable</td><td>"))
            Dim __ctrl40 As HtmlGenericControl = Me.__BuildControllblPatientPayable()
            __parser.AddParsedSubObject(__ctrl40)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "<td>Bill Amount</td><td>"))
            Dim __ctrl41 As HtmlGenericControl = Me.__BuildControllblFinalAmt()
            __parser.AddParsedSubObject(__ctrl41)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & "</tr>" & vbCrLf & "</table>" & vbCrLf))
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' The action buttons render in this order: New, Edit, Save, Delete, Cancel, Cancel
            ' Bill, Print, then the hold buttons, Close and the hidden save buttons.
            Dim __ctrl42 As Button = Me.__BuildControlbtNew()
            __parser.AddParsedSubObject(__ctrl42)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl43 As Button = Me.__BuildControlbtEdit()
            __parser.AddParsedSubObject(__ctrl43)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl44 As Button = Me.__BuildControlbtSave()
            __parser.AddParsedSubObject(__ctrl44)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl45 As Button = Me.__BuildControlbtDelete()
            __parser.AddParsedSubObject(__ctrl45)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl46 As Button = Me.__BuildControlbtCancel()
            __parser.AddParsedSubObject(__ctrl46)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl47 As HtmlInputButton = Me.__BuildControlbtDeleteBill()
            __parser.AddParsedSubObject(__ctrl47)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl48 As Button = Me.__BuildControlbtnPrint()
            __parser.AddParsedSubObject(__ctrl48)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl49 As HtmlButton = Me.__BuildControlbtnHold()
            __parser.AddParsedSubObject(__ctrl49)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl50 As HtmlInputButton = Me.__BuildControlbtnHoldSave()
            __parser.AddParsedSubObject(__ctrl50)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl51 As HtmlButton = Me.__BuildControlbtnUnhold()
            __parser.AddParsedSubObject(__ctrl51)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl52 As HtmlInputButton = Me.__BuildControlbtnHoldDetails()
            __parser.AddParsedSubObject(__ctrl52)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl53 As HtmlInputButton = Me.__BuildControlbtnReleaseLock()
            __parser.AddParsedSubObject(__ctrl53)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl54 As Button = Me.__BuildControlCloseButton()
            __parser.AddParsedSubObject(__ctrl54)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl55 As HtmlInputButton = Me.__BuildControlbtValidate()
            __parser.AddParsedSubObject(__ctrl55)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl56 As Button = Me.__BuildControlbtBillSave()
            __parser.AddParsedSubObject(__ctrl56)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl57 As HtmlInputButton = Me.__BuildControlbtnContinueSave()
            __parser.AddParsedSubObject(__ctrl57)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' divEmpDepMain, divInsuranceOpen and divPkDoctor start with display:none, so their
            ' place after the buttons does not change the visible layout.
            Dim __ctrl58 As HtmlGenericControl = Me.__BuildControldivEmpDepMain()
            __parser.AddParsedSubObject(__ctrl58)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl59 As HtmlGenericControl = Me.__BuildControldivPatientBillSerach()
            __parser.AddParsedSubObject(__ctrl59)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl60 As HtmlGenericControl = Me.__BuildControldivInsuranceOpen()
            __parser.AddParsedSubObject(__ctrl60)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl61 As HtmlGenericControl = Me.__BuildControldivPkDoctor()
            __parser.AddParsedSubObject(__ctrl61)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' From here on only hidden fields are added, each followed by a line break. They
            ' affect no layout, but view state is matched to child controls by position, so the
            ' tree must come out the same on every request.
            Dim __ctrl62 As HtmlInputHidden = Me.__BuildControlhdbillno()
            __parser.AddParsedSubObject(__ctrl62)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl63 As HtmlInputHidden = Me.__BuildControlhdbmcslno()
            __parser.AddParsedSubObject(__ctrl63)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl63a As HtmlInputHidden = Me.__BuildControlhdnHoldSlno()
            __parser.AddParsedSubObject(__ctrl63a)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl64 As HtmlInputHidden = Me.__BuildControlhdfrom()
            __parser.AddParsedSubObject(__ctrl64)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl65 As HtmlInputHidden = Me.__BuildControlhdipno()
            __parser.AddParsedSubObject(__ctrl65)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl66 As HtmlInputHidden = Me.__BuildControlhdnBillDate()
            __parser.AddParsedSubObject(__ctrl66)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl67 As HtmlInputHidden = Me.__BuildControlhdnBlockCreditbillNonRegPat()
            __parser.AddParsedSubObject(__ctrl67)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl68 As HtmlInputHidden = Me.__BuildControlhdnBlockIPCreditBL()
            __parser.AddParsedSubObject(__ctrl68)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl69 As HtmlInputHidden = Me.__BuildControlhdncancelRights()
            __parser.AddParsedSubObject(__ctrl69)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl70 As HtmlInputHidden = Me.__BuildControlhdnChanged()
            __parser.AddParsedSubObject(__ctrl70)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl71 As HtmlInputHidden = Me.__BuildControlhdnconsoleedit()
            __parser.AddParsedSubObject(__ctrl71)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl72 As HtmlInputHidden = Me.__BuildControlhdnDiagnosticCenter()
            __parser.AddParsedSubObject(__ctrl72)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl73 As HtmlInputHidden = Me.__BuildControlhdnDigitalPrint()
            __parser.AddParsedSubObject(__ctrl73)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl74 As HtmlInputHidden = Me.__BuildControlhdnDonor()
            __parser.AddParsedSubObject(__ctrl74)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl75 As HtmlInputHidden = Me.__BuildControlhdnDueAlert()
            __parser.AddParsedSubObject(__ctrl75)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl76 As HtmlInputHidden = Me.__BuildControlhdnDuplicateItem()
            __parser.AddParsedSubObject(__ctrl76)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl77 As HtmlInputHidden = Me.__BuildControlhdnDuplicateSaveBool()
            __parser.AddParsedSubObject(__ctrl77)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl78 As HtmlInputHidden = Me.__BuildControlhdnipop()
            __parser.AddParsedSubObject(__ctrl78)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl79 As HtmlInputHidden = Me.__BuildControlhdnManRefDoCode()
            __parser.AddParsedSubObject(__ctrl79)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl80 As HtmlInputHidden = Me.__BuildControlhdnManRefHosCode()
            __parser.AddParsedSubObject(__ctrl80)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl81 As HtmlInputHidden = Me.__BuildControlhdnNetAmount()
            __parser.AddParsedSubObject(__ctrl81)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl82 As HtmlInputHidden = Me.__BuildControlhdnopcslno()
            __parser.AddParsedSubObject(__ctrl82)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl83 As HtmlInputHidden = Me.__BuildControlhdnopno()
            __parser.AddParsedSubObject(__ctrl83)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl84 As HtmlInputHidden = Me.__BuildControlhdnPrevCash()
            __parser.AddParsedSubObject(__ctrl84)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl85 As HtmlInputHidden = Me.__BuildControlhdnRadAccepted()
            __parser.AddParsedSubObject(__ctrl85)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl86 As HtmlInputHidden = Me.__BuildControlhdnUserShift()
            __parser.AddParsedSubObject(__ctrl86)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl87 As HtmlInputHidden = Me.__BuildControlhdoucode()
            __parser.AddParsedSubObject(__ctrl87)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl88 As HtmlInputHidden = Me.__BuildControlhdPatientPayable()
            __parser.AddParsedSubObject(__ctrl88)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl89 As HtmlInputHidden = Me.__BuildControlhdptno()
            __parser.AddParsedSubObject(__ctrl89)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl90 As HtmlInputHidden = Me.__BuildControlhdptype()
            __parser.AddParsedSubObject(__ctrl90)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl91 As HtmlInputHidden = Me.__BuildControlhdvisitslno()
            __parser.AddParsedSubObject(__ctrl91)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl92 As HtmlInputHidden = Me.__BuildControlhfaccountno()
            __parser.AddParsedSubObject(__ctrl92)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl93 As HtmlInputHidden = Me.__BuildControlhfActiveCustomer()
            __parser.AddParsedSubObject(__ctrl93)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl94 As HtmlInputHidden = Me.__BuildControlhfActiveUniqueNo()
            __parser.AddParsedSubObject(__ctrl94)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl95 As HtmlInputHidden = Me.__BuildControlhfapprovalreqd()
            __parser.AddParsedSubObject(__ctrl95)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl96 As HtmlInputHidden = Me.__BuildControlhfAutoPackage()
            __parser.AddParsedSubObject(__ctrl96)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl97 As HtmlInputHidden = Me.__BuildControlhfbalancecashreturn()
            __parser.AddParsedSubObject(__ctrl97)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl98 As HtmlInputHidden = Me.__BuildControlhfBalanceRounded()
            __parser.AddParsedSubObject(__ctrl98)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl99 As HtmlInputHidden = Me.__BuildControlhfbank()
            __parser.AddParsedSubObject(__ctrl99)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl100 As HtmlInputHidden = Me.__BuildControlhfBanktrantype()
            __parser.AddParsedSubObject(__ctrl100)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl101 As HtmlInputHidden = Me.__BuildControlhfbdcode()
            __parser.AddParsedSubObject(__ctrl101)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl102 As HtmlInputHidden = Me.__BuildControlhfBkccode()
            __parser.AddParsedSubObject(__ctrl102)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl103 As HtmlInputHidden = Me.__BuildControlhfbmccardappcode()
            __parser.AddParsedSubObject(__ctrl103)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl104 As HtmlInputHidden = Me.__BuildControlhfbmccardexpdate()
            __parser.AddParsedSubObject(__ctrl104)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl105 As HtmlInputHidden = Me.__BuildControlhfbmccardname()
            __parser.AddParsedSubObject(__ctrl105)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl106 As HtmlInputHidden = Me.__BuildControlhfbmccardno()
            __parser.AddParsedSubObject(__ctrl106)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl107 As HtmlInputHidden = Me.__BuildControlhfbmdcexpiry()
            __parser.AddParsedSubObject(__ctrl107)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl108 As HtmlInputHidden = Me.__BuildControlhfbmncard()
            __parser.AddParsedSubObject(__ctrl108)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl109 As HtmlInputHidden = Me.__BuildControlhfbmncash()
            __parser.AddParsedSubObject(__ctrl109)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl110 As HtmlInputHidden = Me.__BuildControlhfbmncheque()
            __parser.AddParsedSubObject(__ctrl110)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl111 As HtmlInputHidden = Me.__BuildControlhfbmnchequeno()
            __parser.AddParsedSubObject(__ctrl111)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl112 As HtmlInputHidden = Me.__BuildControlhfbmncolcash()
            __parser.AddParsedSubObject(__ctrl112)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl113 As HtmlInputHidden = Me.__BuildControlhfbmncollectedcash()
            __parser.AddParsedSubObject(__ctrl113)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl114 As HtmlInputHidden = Me.__BuildControlhfbmncredit()
            __parser.AddParsedSubObject(__ctrl114)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl115 As HtmlInputHidden = Me.__BuildControlhfBpcode()
            __parser.AddParsedSubObject(__ctrl115)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl116 As HtmlInputHidden = Me.__BuildControlhfcardappcode()
            __parser.AddParsedSubObject(__ctrl116)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl117 As HtmlInputHidden = Me.__BuildControlhfcardexpiry()
            __parser.AddParsedSubObject(__ctrl117)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl118 As HtmlInputHidden = Me.__BuildControlhfCashType()
            __parser.AddParsedSubObject(__ctrl118)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl119 As HtmlInputHidden = Me.__BuildControlhfccauthcode()
            __parser.AddParsedSubObject(__ctrl119)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl120 As HtmlInputHidden = Me.__BuildControlhfCompliType()
            __parser.AddParsedSubObject(__ctrl120)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl121 As HtmlInputHidden = Me.__BuildControlhfcopabased()
            __parser.AddParsedSubObject(__ctrl121)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl122 As HtmlInputHidden = Me.__BuildControlhfcopay()
            __parser.AddParsedSubObject(__ctrl122)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl123 As HtmlInputHidden = Me.__BuildControlhfCounter()
            __parser.AddParsedSubObject(__ctrl123)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl124 As HtmlInputHidden = Me.__BuildControlhfCreditExcldProcd()
            __parser.AddParsedSubObject(__ctrl124)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl125 As HtmlInputHidden = Me.__BuildControlhfcreditlimiamt()
            __parser.AddParsedSubObject(__ctrl125)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl126 As HtmlInputHidden = Me.__BuildControlhfCreditType()
            __parser.AddParsedSubObject(__ctrl126)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl127 As HtmlInputHidden = Me.__BuildControlhfDayClose()
            __parser.AddParsedSubObject(__ctrl127)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl128 As HtmlInputHidden = Me.__BuildControlhfDeadcons()
            __parser.AddParsedSubObject(__ctrl128)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl129 As HtmlInputHidden = Me.__BuildControlhfDeductamt()
            __parser.AddParsedSubObject(__ctrl129)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl130 As HtmlInputHidden = Me.__BuildControlhfdeductperc()
            __parser.AddParsedSubObject(__ctrl130)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl131 As HtmlInputHidden = Me.__BuildControlhfdeleteDiscAmt()
            __parser.AddParsedSubObject(__ctrl131)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl132 As HtmlInputHidden = Me.__BuildControlhfdmcslno()
            __parser.AddParsedSubObject(__ctrl132)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl133 As HtmlInputHidden = Me.__BuildControlhfeditapprovalcode()
            __parser.AddParsedSubObject(__ctrl133)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl134 As HtmlInputHidden = Me.__BuildControlhfeditDiscAmt()
            __parser.AddParsedSubObject(__ctrl134)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl135 As HtmlInputHidden = Me.__BuildControlhffinalptpayable()
            __parser.AddParsedSubObject(__ctrl135)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl136 As HtmlInputHidden = Me.__BuildControlhfID()
            __parser.AddParsedSubObject(__ctrl136)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl137 As HtmlInputHidden = Me.__BuildControlhfifsepbill()
            __parser.AddParsedSubObject(__ctrl137)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl138 As HtmlInputHidden = Me.__BuildControlhfindex()
            __parser.AddParsedSubObject(__ctrl138)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl139 As HtmlInputHidden = Me.__BuildControlhfInNo()
            __parser.AddParsedSubObject(__ctrl139)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl140 As HtmlInputHidden = Me.__BuildControlhfinsslno()
            __parser.AddParsedSubObject(__ctrl140)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl141 As HtmlInputHidden = Me.__BuildControlhfIpcredittype()
            __parser.AddParsedSubObject(__ctrl141)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl142 As HtmlInputHidden = Me.__BuildControlhfIsCancelled()
            __parser.AddParsedSubObject(__ctrl142)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl143 As HtmlInputHidden = Me.__BuildControlhfisconsolidated()
            __parser.AddParsedSubObject(__ctrl143)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl144 As HtmlInputHidden = Me.__BuildControlhfisSettled()
            __parser.AddParsedSubObject(__ctrl144)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl145 As HtmlInputHidden = Me.__BuildControlhfmhcode()
            __parser.AddParsedSubObject(__ctrl145)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl146 As HtmlInputHidden = Me.__BuildControlhfOpCredit()
            __parser.AddParsedSubObject(__ctrl146)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl147 As HtmlInputHidden = Me.__BuildControlhfOpCreditColl()
            __parser.AddParsedSubObject(__ctrl147)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl148 As HtmlInputHidden = Me.__BuildControlhfopcslno()
            __parser.AddParsedSubObject(__ctrl148)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl149 As HtmlInputHidden = Me.__BuildControlhfoucode()
            __parser.AddParsedSubObject(__ctrl149)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl150 As HtmlInputHidden = Me.__BuildControlhfoutletwiseitem()
            __parser.AddParsedSubObject(__ctrl150)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl151 As HtmlInputHidden = Me.__BuildControlhfPartial()
            __parser.AddParsedSubObject(__ctrl151)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl152 As HtmlInputHidden = Me.__BuildControlhfPcCode()
            __parser.AddParsedSubObject(__ctrl152)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl153 As HtmlInputHidden = Me.__BuildControlhfPccType()
            __parser.AddParsedSubObject(__ctrl153)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl154 As HtmlInputHidden = Me.__BuildControlhfPendingSelection()
            __parser.AddParsedSubObject(__ctrl154)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl155 As HtmlInputHidden = Me.__BuildControlhfprevbmcslno()
            __parser.AddParsedSubObject(__ctrl155)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl156 As HtmlInputHidden = Me.__BuildControlhfProCode()
            __parser.AddParsedSubObject(__ctrl156)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl157 As HtmlInputHidden = Me.__BuildControlhfProRateEdit()
            __parser.AddParsedSubObject(__ctrl157)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl158 As HtmlInputHidden = Me.__BuildControlhfProSlNo()
            __parser.AddParsedSubObject(__ctrl158)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl159 As HtmlInputHidden = Me.__BuildControlhfptPymentType()
            __parser.AddParsedSubObject(__ctrl159)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl160 As HtmlInputHidden = Me.__BuildControlhfrccode()
            __parser.AddParsedSubObject(__ctrl160)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl161 As HtmlInputHidden = Me.__BuildControlhfreason()
            __parser.AddParsedSubObject(__ctrl161)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl162 As HtmlInputHidden = Me.__BuildControlhfRegPatientOnly()
            __parser.AddParsedSubObject(__ctrl162)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl163 As HtmlInputHidden = Me.__BuildControlhfRoundFigure()
            __parser.AddParsedSubObject(__ctrl163)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl164 As HtmlInputHidden = Me.__BuildControlhfSchemeCode()
            __parser.AddParsedSubObject(__ctrl164)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl165 As HtmlInputHidden = Me.__BuildControlhfschemeitemonly()
            __parser.AddParsedSubObject(__ctrl165)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl166 As HtmlInputHidden = Me.__BuildControlhfschemename()
            __parser.AddParsedSubObject(__ctrl166)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl167 As HtmlInputHidden = Me.__BuildControlhfshw_Discount()
            __parser.AddParsedSubObject(__ctrl167)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl168 As HtmlInputHidden = Me.__BuildControlhfSlNo()
            __parser.AddParsedSubObject(__ctrl168)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl169 As HtmlInputHidden = Me.__BuildControlhfSplitBill()
            __parser.AddParsedSubObject(__ctrl169)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl170 As HtmlInputHidden = Me.__BuildControlhfSwcode()
            __parser.AddParsedSubObject(__ctrl170)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl171 As HtmlInputHidden = Me.__BuildControlhfuserCode()
            __parser.AddParsedSubObject(__ctrl171)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl172 As HtmlInputHidden = Me.__BuildControlhidacceptAthority()
            __parser.AddParsedSubObject(__ctrl172)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl173 As HtmlInputHidden = Me.__BuildControlhidacceptCategory()
            __parser.AddParsedSubObject(__ctrl173)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl174 As HtmlInputHidden = Me.__BuildControlhidadvance()
            __parser.AddParsedSubObject(__ctrl174)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl175 As HtmlInputHidden = Me.__BuildControlhidaliasbased()
            __parser.AddParsedSubObject(__ctrl175)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl176 As HtmlInputHidden = Me.__BuildControlhidBillUser()
            __parser.AddParsedSubObject(__ctrl176)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl177 As HtmlInputHidden = Me.__BuildControlhidcatselectstatatus()
            __parser.AddParsedSubObject(__ctrl177)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl178 As HtmlInputHidden = Me.__BuildControlhidCustCode()
            __parser.AddParsedSubObject(__ctrl178)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl179 As HtmlInputHidden = Me.__BuildControlhidDecimal()
            __parser.AddParsedSubObject(__ctrl179)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl180 As HtmlInputHidden = Me.__BuildControlhidDocCode()
            __parser.AddParsedSubObject(__ctrl180)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl181 As HtmlInputHidden = Me.__BuildControlhidFrom()
            __parser.AddParsedSubObject(__ctrl181)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl182 As HtmlInputHidden = Me.__BuildControlhidInhouse()
            __parser.AddParsedSubObject(__ctrl182)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl183 As HtmlInputHidden = Me.__BuildControlhidinsslno()
            __parser.AddParsedSubObject(__ctrl183)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl184 As HtmlInputHidden = Me.__BuildControlhidMhcGst()
            __parser.AddParsedSubObject(__ctrl184)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl185 As HtmlInputHidden = Me.__BuildControlhidMode()
            __parser.AddParsedSubObject(__ctrl185)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl186 As HtmlInputHidden = Me.__BuildControlhidnameedit()
            __parser.AddParsedSubObject(__ctrl186)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl187 As HtmlInputHidden = Me.__BuildControlhidNationality()
            __parser.AddParsedSubObject(__ctrl187)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl188 As HtmlInputHidden = Me.__BuildControlhidOrgAdvance()
            __parser.AddParsedSubObject(__ctrl188)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl189 As HtmlInputHidden = Me.__BuildControlhidOrgPtpay()
            __parser.AddParsedSubObject(__ctrl189)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl190 As HtmlInputHidden = Me.__BuildControlhidPackage()
            __parser.AddParsedSubObject(__ctrl190)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl191 As HtmlInputHidden = Me.__BuildControlhidPartialpay()
            __parser.AddParsedSubObject(__ctrl191)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl192 As HtmlInputHidden = Me.__BuildControlhidPatientID()
            __parser.AddParsedSubObject(__ctrl192)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl193 As HtmlInputHidden = Me.__BuildControlhidPatientType()
            __parser.AddParsedSubObject(__ctrl193)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl194 As HtmlInputHidden = Me.__BuildControlhidPayroll()
            __parser.AddParsedSubObject(__ctrl194)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl195 As HtmlInputHidden = Me.__BuildControlhidpkcode()
            __parser.AddParsedSubObject(__ctrl195)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl196 As HtmlInputHidden = Me.__BuildControlhidPrevCredit()
            __parser.AddParsedSubObject(__ctrl196)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl197 As HtmlInputHidden = Me.__BuildControlhidPrslno()
            __parser.AddParsedSubObject(__ctrl197)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl198 As HtmlInputHidden = Me.__BuildControlhidrateedit()
            __parser.AddParsedSubObject(__ctrl198)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl199 As HtmlInputHidden = Me.__BuildControlhidrateeditrights()
            __parser.AddParsedSubObject(__ctrl199)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl200 As HtmlInputHidden = Me.__BuildControlhidRefDoctor()
            __parser.AddParsedSubObject(__ctrl200)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl201 As HtmlInputHidden = Me.__BuildControlhidRefHospital()
            __parser.AddParsedSubObject(__ctrl201)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl202 As HtmlInputHidden = Me.__BuildControlhidrefund()
            __parser.AddParsedSubObject(__ctrl202)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl203 As HtmlInputHidden = Me.__BuildControlhidSalutation()
            __parser.AddParsedSubObject(__ctrl203)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl204 As HtmlInputHidden = Me.__BuildControlhidScheme()
            __parser.AddParsedSubObject(__ctrl204)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl205 As HtmlInputHidden = Me.__BuildControlhidStaff()
            __parser.AddParsedSubObject(__ctrl205)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl206 As HtmlInputHidden = Me.__BuildControlhidStaffCucode()
            __parser.AddParsedSubObject(__ctrl206)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl207 As HtmlInputHidden = Me.__BuildControlhidStaffCust()
            __parser.AddParsedSubObject(__ctrl207)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl208 As HtmlInputHidden = Me.__BuildControlhidTaxchange()
            __parser.AddParsedSubObject(__ctrl208)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl209 As HtmlInputHidden = Me.__BuildControlhidTaxOnNet()
            __parser.AddParsedSubObject(__ctrl209)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl210 As HtmlInputHidden = Me.__BuildControlhidTaxReqd()
            __parser.AddParsedSubObject(__ctrl210)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl211 As HtmlInputHidden = Me.__BuildControlhidVisit()
            __parser.AddParsedSubObject(__ctrl211)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl212 As HtmlInputHidden = Me.__BuildControlhidVisitDate()
            __parser.AddParsedSubObject(__ctrl212)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control404() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ' The ID repeats in each insurance row; the item's naming container keeps the posted
            ' names apart, and only ticked boxes post a value, so more than one row can come back
            ' ticked.
            __ctrl.ID = "chkSelect"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Item template of rptinsurancelist: the row number and TPA name (control393), the insurance
        ''' serial and scheme (hdninsslno1, rpthdnsccode), and chkSelect, which GetInsurancelist ticks
        ''' for the patient's chosen insurance.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control392(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            Dim __ctrl1 As DataBoundLiteralControl = Me.__BuildControl__control393()
            __parser.AddParsedSubObject(__ctrl1)
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControl__control394()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' control395's field comes after control394's in the same cell, so both values sit
            ' beside the row text; only the checkbox has a cell of its own.
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControl__control395()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</td>" & vbCrLf & "<td>" & vbCrLf))
            Dim __ctrl4 As HtmlInputCheckBox = Me.__BuildControl__control404()
            __parser.AddParsedSubObject(__ctrl4)
            ' This literal ends the checkbox cell and the row; the footer (control396) then closes
            ' the table.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</td>" & vbCrLf & "</tr>" & vbCrLf & "</body>" & vbCrLf))
        End Sub
    End Class
End Namespace
