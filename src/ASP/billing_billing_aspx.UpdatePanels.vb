Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class billing_billing_aspx
    Inherits BL_Billing

    ''' <summary>
    ''' Each trigger names a control by ID and one of its events. When that event fires,
    ''' UpdatePanel1 refreshes through an asynchronous postback instead of a full page load. The
    ''' event name must match an event the named control exposes, so ServerClick fits HTML server
    ''' buttons and Click fits web-control buttons.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control412() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnApplyDiscount"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control413() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btSearchByPack"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control414() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btDeleteBillDetl"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control415() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btAmount"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control416() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btBillSave"
        ' This trigger and the ones for btnSearchPatient and btSave use Click rather than
        ' ServerClick. If the control's type changes, this event name has to change with it.
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control417() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnScheme"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control418() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btSchemeDetails"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control419() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btClearGrid"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control420() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btSchemeApproval"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control421() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnSearchPatient"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control422() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btGenerateVisit"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control423() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnPkDoctor"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control424() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btSplitQty"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control425() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btSave"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control426() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btGetTax"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control427() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "btnChangeScheme"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Adds the sixteen triggers built above to UpdatePanel1's trigger collection. A click on any
    ''' of those controls then refreshes the panel, even when the control sits outside it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control411(ByVal __ctrl As UpdatePanelTriggerCollection)
        __ctrl.Add(Me.__BuildControl__control412())
        __ctrl.Add(Me.__BuildControl__control413())
        __ctrl.Add(Me.__BuildControl__control414())
        __ctrl.Add(Me.__BuildControl__control415())
        __ctrl.Add(Me.__BuildControl__control416())
        __ctrl.Add(Me.__BuildControl__control417())
        __ctrl.Add(Me.__BuildControl__control418())
        __ctrl.Add(Me.__BuildControl__control419())
        __ctrl.Add(Me.__BuildControl__control420())
        __ctrl.Add(Me.__BuildControl__control421())
        __ctrl.Add(Me.__BuildControl__control422())
        __ctrl.Add(Me.__BuildControl__control423())
        __ctrl.Add(Me.__BuildControl__control424())
        __ctrl.Add(Me.__BuildControl__control425())
        __ctrl.Add(Me.__BuildControl__control426())
        __ctrl.Add(Me.__BuildControl__control427())
    End Sub

    ''' <summary>
    ''' Builds UpdatePanel1 and stores it in the page field before anything else, so page code can
    ''' reach it. The content template only records a build method; the panel's inner controls are
    ''' created when the template is instantiated, not in this function.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlUpdatePanel1() As UpdatePanel
        Dim panel As New UpdatePanel()
        Me.UpdatePanel1 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
        panel.ID = "UpdatePanel1"
        ' The collection is filled once, while the panel is built. A trigger added later in the
        ' page life cycle does not pass through this method.
        Me.__BuildControl__control411(panel.Triggers)
        Return panel
    End Function

    ''' <summary>
    ''' The field assignment gives page code a typed handle on this hidden input. Its value starts
    ''' as an empty string. Any value written later, on the server or in the browser, travels with
    ''' the next postback.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnisadv() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        Me.hdnisadv = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnisadv"
        hidden.Value = ""
        Return hidden
    End Function

    ''' <summary>
    ''' Unlike hdnisadv, no starting value is set, so the value is whatever the page or client
    ''' script writes before a postback.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidTotalAdvance() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        Me.hidTotalAdvance = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidTotalAdvance"
        Return hidden
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidAdvanceSettle() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        Me.hidAdvanceSettle = hidden
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidAdvanceSettle"
        CType(hidden, IAttributeAccessor).SetAttribute("style", "width:10px")
        Return hidden
    End Function

    ''' <summary>
    ''' The skin is applied before the ID is set, the same order the other controls use, so settings
    ''' made afterwards override the skin.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlchkAdvNotReq() As CheckBox
        Dim check As New CheckBox()
        Me.chkAdvNotReq = check
        check.ApplyStyleSheetSkin(Me)
        check.ID = "chkAdvNotReq"
        Return check
    End Function

    ''' <summary>
    ''' Header template for the advance repeater. All of its markup comes from one literal built
    ''' from the page's stored string resource rather than from inline text.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control429(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24922, 1686, True))
    End Sub

    ''' <summary>
    ''' Opens one table row per advance record. The layout is static 0, then the bound row id, then
    ''' static 1. Static 1 leaves a td open, so the hidden serial-number input that follows lands
    ''' inside the first cell.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control431() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & vbCrLf & "                                        <tr style=""background: white;"" id='")
        literal.SetStaticString(1, "'>" & vbCrLf & "                                            <td class=''>" & vbCrLf & "                                                ")
        AddHandler literal.DataBinding, AddressOf Me.__DataBind__control431
        Return literal
    End Function

    ''' <summary>
    ''' The binding container must be a RepeaterItem, so this template only works inside a Repeater.
    ''' DataItem is indexed late bound by column name. A DBNull row number gives an empty id through
    ''' Convert.ToString.
    ''' </summary>
    Public Sub __DataBind__control431(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(container.DataItem("AR_no"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Every row gets an input with ID hdnarslno. Because the RepeaterItem is a naming container,
    ''' the rendered IDs differ per row, and FindControl on an item returns that row's own input.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control432() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnarslno"
        AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control432
        Return hidden
    End Function

    ''' <summary>
    ''' Copies the ar_slno column into the hidden value, so the row's serial number posts back with
    ''' the form without being shown.
    ''' </summary>
    Public Sub __DataBinding__control432(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("ar_slno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Seven static strings and six bound ones alternate. The record number, date, description,
    ''' amount, settled amount and balance each fill a cell. The last static string opens a final
    ''' cell for the advance input. The amount, settled and balance cells carry RecClass, SetClass
    ''' and BalClass alongside TAR.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control433() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(7, 6)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                                ")
        literal.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=''>" & vbCrLf & "                                                ")
        literal.SetStaticString(2, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=''>" & vbCrLf & "                                                ")
        literal.SetStaticString(3, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class='TAR RecClass'>" & vbCrLf & "                                                ")
        literal.SetStaticString(4, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class='TAR SetClass'>" & vbCrLf & "                                                ")
        literal.SetStaticString(5, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class='TAR BalClass'>" & vbCrLf & "                                                ")
        literal.SetStaticString(6, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class='TAR'>" & vbCrLf & "                                                ")
        AddHandler literal.DataBinding, AddressOf Me.__DataBind__control433
        Return literal
    End Function

    Public Sub __DataBind__control433(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(container.DataItem("AR_no"), CultureInfo.CurrentCulture))
        ' hh is a 12-hour clock and tt adds the AM/PM designator, so 14:05:09 prints as 02:05:09
        ' PM in an English culture. String.Format uses the current culture, so the separators and
        ' the designator follow it.
        target.SetDataBoundString(1, Convert.ToString(String.Format("{0:dd/MM/yyyy hh:mm:ss tt}", container.DataItem("ARD_DATE")), CultureInfo.CurrentCulture))
        target.SetDataBoundString(2, Convert.ToString(container.DataItem("ARC_DESCRIPTION"), CultureInfo.CurrentCulture))
        ' The number of decimal places depends on hidDecimal: exactly 3 gives f3, anything else
        ' gives f2. For example, 12.5 shows as 12.500 or 12.50. CDbl runs on every bind, and IIf
        ' evaluates both format calls. hidDecimal must therefore hold a number readable in the
        ' current culture, or binding throws.
        target.SetDataBoundString(3, Convert.ToString(IIf(CDbl(hidDecimal.Value) = 3, String.Format("{0:f3}", container.DataItem("ARN_AMOUNT")), String.Format("{0:f2}", container.DataItem("ARN_AMOUNT"))), CultureInfo.CurrentCulture))
        target.SetDataBoundString(4, Convert.ToString(IIf(CDbl(hidDecimal.Value) = 3, String.Format("{0:f3}", container.DataItem("ARN_SETTLEDAMT")), String.Format("{0:f2}", container.DataItem("ARN_SETTLEDAMT"))), CultureInfo.CurrentCulture))
        target.SetDataBoundString(5, Convert.ToString(IIf(CDbl(hidDecimal.Value) = 3, String.Format("{0:f3}", container.DataItem("BALANCE")), String.Format("{0:f2}", container.DataItem("BALANCE"))), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Per-row editable advance amount. Focusing the box selects its whole text, so typing replaces
    ''' it. The keypress handler's return value decides whether the key is kept, since returning
    ''' false cancels it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control434() As HtmlInputText
        Dim input As New HtmlInputText()
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "txtadvanceas"
        CType(input, IAttributeAccessor).SetAttribute("class", "advance txtDecimal")
        CType(input, IAttributeAccessor).SetAttribute("onfocus", "this.select();")
        CType(input, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
        CType(input, IAttributeAccessor).SetAttribute("style", "text-align: right; width: 85%")
        AddHandler input.DataBinding, AddressOf Me.__DataBinding__control434
        Return input
    End Function

    ''' <summary>
    ''' Prefills the input from the Advance column. On postback, the browser sends whatever the user
    ''' typed in its place.
    ''' </summary>
    Public Sub __DataBinding__control434(ByVal sender As Object, ByVal e As EventArgs)
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Advance"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds one repeater item, and the order is fixed because tags are split across literals. The
    ''' row-start literal opens the tr and first td, and the hidden input sits in that td. The cells
    ''' literal closes it and opens the others, the advance input fills the last td, and the final
    ''' literal closes the td and tr. Moving any step breaks the row's HTML.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control430(ByVal __ctrl As Control)
        Dim rowStart As DataBoundLiteralControl = Me.__BuildControl__control431()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(rowStart)
        Dim slnoHidden As HtmlInputHidden = Me.__BuildControl__control432()
        parser.AddParsedSubObject(slnoHidden)
        Dim rowCells As DataBoundLiteralControl = Me.__BuildControl__control433()
        parser.AddParsedSubObject(rowCells)
        Dim advanceInput As HtmlInputText = Me.__BuildControl__control434()
        parser.AddParsedSubObject(advanceInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' The total field starts at 0.00 and is disabled. Browsers do not submit disabled inputs, so
    ''' its value never comes back with the form; it only displays what the page or client script
    ''' puts in it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control436() As HtmlInputText
        Dim input As New HtmlInputText()
        input.TemplateControl = Me
        CType(input, IAttributeAccessor).SetAttribute("type", "text")
        input.ID = "txttotaladvance"
        CType(input, IAttributeAccessor).SetAttribute("class", "txtDecimal")
        CType(input, IAttributeAccessor).SetAttribute("style", "text-align: right;width: 85%")
        input.Value = "0.00"
        input.Disabled = True
        Return input
    End Function

    ''' <summary>
    ''' Footer: a resource-based literal, then the total input, then a literal that closes the cell,
    ''' the row and the table.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control435(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26608, 501, True))
        Dim totalInput As HtmlInputText = Me.__BuildControl__control436()
        parser.AddParsedSubObject(totalInput)
        parser.AddParsedSubObject(New LiteralControl("                                      " & vbCrLf & "                                            </td>" & vbCrLf & "                                        </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                    "))
    End Sub

    ''' <summary>
    ''' Stores the repeater in the page field and gives it three templates. When the repeater is
    ''' bound, the item template runs once per data row, and the header and footer run once each.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlgrdAdvance() As Repeater
        Dim repeater As New Repeater()
        Me.grdAdvance = repeater
        repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control429))
        repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control430))
        repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control435))
        repeater.ID = "grdAdvance"
        Return repeater
    End Function

    ''' <summary>
    ''' Popup container hidden by inline display:none. It is rendered into the page but stays
    ''' invisible until its style is changed on the client. Its children are the checkbox, a
    ''' resource-based literal and then the repeater, with table markup opened and closed by the two
    ''' plain literals.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControldivadvance() As HtmlGenericControl
        Dim div As New HtmlGenericControl("div")
        Me.divadvance = div
        div.TemplateControl = Me
        div.ID = "divadvance"
        CType(div, IAttributeAccessor).SetAttribute("class", "Popup")
        CType(div, IAttributeAccessor).SetAttribute("style", "display: none;")
        Dim parser As IParserAccessor = div
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                 <table style=""width:100%"">" & vbCrLf & "                    <tr>" & vbCrLf & "                        <td style=""text-align:right"">" & vbCrLf & "                            "))
        Dim check As CheckBox = Me.__BuildControlchkAdvNotReq()
        parser.AddParsedSubObject(check)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27109, 288, True))
        Dim repeater As Repeater = Me.__BuildControlgrdAdvance()
        parser.AddParsedSubObject(repeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>" & vbCrLf & "                "))
        Return div
    End Function

    ''' <summary>
    ''' Content template of UpdatePanel5: three hidden inputs and the advance popup, separated by
    ''' whitespace literals. Because they live inside the panel, values set on the server reach the
    ''' browser whenever this panel refreshes.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control428(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl("                  " & vbCrLf & "                "))
        Dim isAdvanceHidden As HtmlInputHidden = Me.__BuildControlhdnisadv()
        parser.AddParsedSubObject(isAdvanceHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim totalAdvanceHidden As HtmlInputHidden = Me.__BuildControlhidTotalAdvance()
        parser.AddParsedSubObject(totalAdvanceHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim advanceSettleHidden As HtmlInputHidden = Me.__BuildControlhidAdvanceSettle()
        parser.AddParsedSubObject(advanceSettleHidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Dim advanceDiv As HtmlGenericControl = Me.__BuildControldivadvance()
        parser.AddParsedSubObject(advanceDiv)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
    End Sub

    ''' <summary>
    ''' UpdatePanel5 gets no triggers here. With the default UpdateMode of Always, it refreshes on
    ''' every asynchronous postback of the page, including those raised by UpdatePanel1's triggers.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlUpdatePanel5() As UpdatePanel
        Dim panel As New UpdatePanel()
        Me.UpdatePanel5 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control428))
        panel.ID = "UpdatePanel5"
        Return panel
    End Function

    ''' <summary>
    ''' The button type means this input does not submit the form by itself. No server event handler
    ''' is attached in this builder, so any action comes from client-side code.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnDetailView() As HtmlInputButton
        Dim button As New HtmlInputButton()
        Me.btnDetailView = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btnDetailView"
        button.Value = "Detail View"
        CType(button, IAttributeAccessor).SetAttribute("class", "NewButton")
        Return button
    End Function
End Class
End Namespace
