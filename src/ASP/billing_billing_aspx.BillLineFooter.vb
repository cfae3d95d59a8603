Option Strict On
Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class billing_billing_aspx
    Inherits Global.BL_Billing

    ''' <summary>
    ''' Builds the server controls for the billing cells of one repeater item, and wires up the
    ''' handlers that decide at data-binding time whether those cells are shown. Each cell builder
    ''' creates an HtmlTableCell and calls smaller builders for its inputs. It adds the inputs as
    ''' children in a fixed order, with whitespace literals between them. Some builders also attach
    ''' a DataBinding handler, which runs once DataBind reaches the item. Those handlers read
    ''' page-level fields (hidMhcGst, hfshw_Discount) and the request values "Cmodule" and "module".
    ''' From these they set Visible or a style on the cell or on a span literal. The list-item
    ''' builders supply a placeholder entry and three role entries.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control304() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The ID is scoped by the enclosing RepeaterItem's naming container, so every item gets
        ' its own "hidtaxamt" and the client IDs differ from row to row.
        ctrl.ID = "hidtaxamt"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control305() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootTaxCh"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control306() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootTaxCr"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control307() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootTaxSgstCh"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control308() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootTaxSgstCr"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control309() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootTaxCgstCh"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control310() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootTaxCgstCr"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control302() As HtmlTableCell
        ' Td4 has a fixed 4% width, and its visibility is decided later by
        ' __DataBinding__control302.
        Dim ctrl As New HtmlTableCell("td")
        ctrl.ID = "Td4"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 4%;")
        Dim textInput As HtmlInputText
        Dim hidden1, hidden2, hidden3, hidden4, hidden5, hidden6, hidden7 As HtmlInputHidden
        ' Children added through IParserAccessor render in the order they are added. The text
        ' input therefore comes before the seven hidden fields, and each LiteralControl reproduces
        ' the markup's line break and indentation between tags.
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        textInput = __BuildControl__control303()
        ' The visible text input goes in first, so it is the cell's first rendered element after
        ' the leading whitespace.
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        ' The hidden fields are added in the order hidtaxamt, hidFootTaxCh, hidFootTaxCr,
        ' hidFootTaxSgstCh, hidFootTaxSgstCr, hidFootTaxCgstCh, hidFootTaxCgstCr. Any client code
        ' that walks the cell's children positionally depends on this order.
        hidden1 = __BuildControl__control304()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden2 = __BuildControl__control305()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden3 = __BuildControl__control306()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden4 = __BuildControl__control307()
        parser.AddParsedSubObject(hidden4)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden5 = __BuildControl__control308()
        parser.AddParsedSubObject(hidden5)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden6 = __BuildControl__control309()
        parser.AddParsedSubObject(hidden6)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden7 = __BuildControl__control310()
        parser.AddParsedSubObject(hidden7)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ' The handler is attached here rather than in the markup, so it fires only when DataBind
        ' is called on the repeater item or one of its ancestors.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control302
        Return ctrl
    End Function

    ''' <summary>
    ''' Shows or hides the whole Td4 cell from the page-level hidMhcGst hidden field. Td5 uses the
    ''' same rule, so the two cells always appear or vanish together.
    ''' </summary>
    Public Sub __DataBinding__control302(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim cell As HtmlTableCell = CType(sender, HtmlTableCell)
        ' BindingContainer must be a RepeaterItem. If the cell is bound outside a repeater item,
        ' the cast throws InvalidCastException before visibility is set.
        container = CType(cell.BindingContainer, RepeaterItem)
        ' IIf returns Object, hence the CBool. Only the exact value "N" hides the cell, while "Y",
        ' an empty string or anything else shows it. A hidden cell renders none of its children,
        ' so its hidden inputs are not in the form and are not posted back.
        cell.Visible = CBool(IIf(hidMhcGst.Value = "N", False, True))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control312() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtCessAmt"
        ' The field starts at "0.00", so it shows a zero amount before any value is written into
        ' it.
        ctrl.Value = "0.00"
        ' Returning false from an onkeypress handler cancels the keystroke. The client-side
        ' decimalnumbersOnly result therefore decides whether each typed character is accepted.
        CType(ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return decimalnumbersOnly(this, event);")
        ' MaxLength 17 caps the typed length, digits and decimal point included.
        ctrl.MaxLength = 17
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 txtDecimal Taxtxt")
        ' In HTML the presence of the readonly attribute is enough to lock the field, even with an
        ' empty value. Users cannot type into it, so its value has to be set by script or on the
        ' server.
        CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 80%; text-align: right;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control313() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootCessAmt"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control314() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootCessCh"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control315() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootCessCr"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control311() As HtmlTableCell
        ' Td5 mirrors Td4 in width and structure: one text input followed by hidFootCessAmt,
        ' hidFootCessCh and hidFootCessCr in that order.
        Dim ctrl As New HtmlTableCell("td")
        ctrl.ID = "Td5"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 4%;")
        Dim textInput As HtmlInputText
        Dim hidden1, hidden2, hidden3 As HtmlInputHidden
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        textInput = __BuildControl__control312()
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden1 = __BuildControl__control313()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden2 = __BuildControl__control314()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden3 = __BuildControl__control315()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ' Binds the same hidMhcGst rule as Td4, so the cess cell and the tax cell are toggled as a
        ' pair.
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control311
        Return ctrl
    End Function

    ''' <summary>
    ''' Hides the Td5 cell when hidMhcGst is "N" and shows it for any other value, matching
    ''' __DataBinding__control302 case for case.
    ''' </summary>
    Public Sub __DataBinding__control311(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim cell As HtmlTableCell = CType(sender, HtmlTableCell)
        container = CType(cell.BindingContainer, RepeaterItem)
        cell.Visible = CBool(IIf(hidMhcGst.Value = "N", False, True))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control317() As HtmlInputCheckBox
        Dim ctrl As New HtmlInputCheckBox()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        ctrl.ID = "chkInsured"
        ' The class is set explicitly, so every row's checkbox carries the same "chkInsured" class
        ' even though each gets its own client ID.
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "chkInsured")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control318() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootInsured"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control319() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidInsured"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control316() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ' This cell has no ID and no DataBinding handler. It is rendered in every item regardless
        ' of hidMhcGst or the module request values.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center; width: 4%;")
        Dim checkInput As HtmlInputCheckBox
        Dim hidden1, hidden2 As HtmlInputHidden
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        checkInput = __BuildControl__control317()
        parser.AddParsedSubObject(checkInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden1 = __BuildControl__control318()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden2 = __BuildControl__control319()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control321() As CheckBox
        Dim ctrl As New CheckBox()
        ' The page's theme skin is applied before the properties below are set. Enabled and
        ' Visible therefore override anything the skin assigns.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkpk"
        ctrl.Enabled = False
        ' A CheckBox with Visible set to False stays in the control tree, so server code can still
        ' find it, but it emits no HTML and posts no value.
        ctrl.Visible = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control322() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootpk"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control323() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidpk"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control320() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ' This narrower 2% cell, like the insured cell, has no binding handler and always renders.
        ' Its only visible content would be chkpk, which is itself invisible.
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "text-align: center; width: 2%;")
        Dim checkBox As CheckBox
        Dim hidden1, hidden2 As HtmlInputHidden
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        checkBox = __BuildControl__control321()
        parser.AddParsedSubObject(checkBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden1 = __BuildControl__control322()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden2 = __BuildControl__control323()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control325() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDiscAuthority"
        ' The authority text starts empty, so a blank value means nothing has been chosen yet.
        ctrl.Value = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 85%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control326() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidtxtFootDiscAuthority"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control327() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootDiscAuthority"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control328() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDiscAuthorityCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control329() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootDiscAuthorityCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control324() As HtmlTableCell
        ' ftdsuthority's style is set during data binding by __DataBinding__control324, so the
        ' cell has no static style here.
        Dim ctrl As New HtmlTableCell("td")
        ctrl.ID = "ftdsuthority"
        Dim textInput As HtmlInputText
        Dim hidden1, hidden2, hidden3, hidden4 As HtmlInputHidden
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        textInput = __BuildControl__control325()
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden1 = __BuildControl__control326()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden2 = __BuildControl__control327()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden3 = __BuildControl__control328()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden4 = __BuildControl__control329()
        parser.AddParsedSubObject(hidden4)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control324
        Return ctrl
    End Function

    ''' <summary>
    ''' Chooses between "Display:none" and a 5% left-aligned style for the discount-authority cell.
    ''' The cell is still rendered either way, so its hidden inputs are posted even when it is not
    ''' displayed.
    ''' </summary>
    Public Sub __DataBinding__control324(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim cell As HtmlTableCell = CType(sender, HtmlTableCell)
        container = CType(cell.BindingContainer, RepeaterItem)
        ' VB's And binds tighter than Or, so the condition reads as (hfshw_Discount is "N" And
        ' module NS) Or module LR Or module RD. For example, hfshw_Discount "Y" with Cmodule "LR"
        ' hides the cell, and hfshw_Discount "Y" with module "NS" shows it. A missing request
        ' value compares as an empty string and never matches.
        CType(cell, IAttributeAccessor).SetAttribute("style", Convert.ToString(IIf(hfshw_Discount.Value = "N" And (Request("Cmodule") = "NS" Or Request("module") = "NS") Or (Request("Cmodule") = "LR" Or Request("module") = "LR") Or (Request("Cmodule") = "RD" Or Request("module") = "RD"), "Display:none", "width: 5%; text-align: left;"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control331() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
        ctrl.ID = "txtDiscountCategory"
        ctrl.Value = ""
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 84%;")
        CType(ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control332() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidtxtFoocrmtDiscountCategory"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control333() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidFootDiscountCategoryCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control334() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidDiscountCategoryCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control330() As HtmlTableCell
        Dim ctrl As New HtmlTableCell("td")
        ctrl.ID = "ftdcategory"
        Dim textInput As HtmlInputText
        Dim hidden1, hidden2, hidden3 As HtmlInputHidden
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        textInput = __BuildControl__control331()
        parser.AddParsedSubObject(textInput)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden1 = __BuildControl__control332()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden2 = __BuildControl__control333()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        hidden3 = __BuildControl__control334()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control330
        Return ctrl
    End Function

    ''' <summary>
    ''' Uses exactly the same condition as __DataBinding__control324, so the category and authority
    ''' cells hide and show together. A change to one condition must be copied to the other to keep
    ''' them aligned.
    ''' </summary>
    Public Sub __DataBinding__control330(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim cell As HtmlTableCell = CType(sender, HtmlTableCell)
        container = CType(cell.BindingContainer, RepeaterItem)
        ' Following the same precedence, hfshw_Discount "N" with Cmodule "NS" gives
        ' "Display:none", as does any request where Cmodule or module is "RD". Convert.ToString
        ' turns IIf's Object result back into the String that SetAttribute needs under Option
        ' Strict.
        CType(cell, IAttributeAccessor).SetAttribute("style", Convert.ToString(IIf(hfshw_Discount.Value = "N" And (Request("Cmodule") = "NS" Or Request("module") = "NS") Or (Request("Cmodule") = "LR" Or Request("module") = "LR") Or (Request("Cmodule") = "RD" Or Request("module") = "RD"), "Display:none", "width: 5%; text-align: left;"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control336() As DataBoundLiteralControl
        ' The (2, 1) arguments mean two static strings and one data-bound slot. They render as
        ' static 0, then bound 0, then static 1, which yields an opening span tag whose style
        ' attribute is filled in at bind time.
        Dim ctrl As New DataBoundLiteralControl(2, 1)
        ' The static text ends inside an open double-quoted style attribute, so whatever is put
        ' into bound slot 0 lands directly as the style value.
        ctrl.SetStaticString(0, vbCrLf & vbCrLf & "                                                <span style=""")
        ctrl.SetStaticString(1, """>" & vbCrLf & "                                                    ")
        AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control336
        Return ctrl
    End Function

    Public Sub __DataBind__control336(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(literal.BindingContainer, RepeaterItem)
        ' For "NS" in either Cmodule or module, the slot is empty and the tag becomes <span
        ' style="">, so the span shows. For any other module, or none, it becomes <span
        ' style="Display:none">.
        literal.SetDataBoundString(0, Convert.ToString(IIf(Request("Cmodule") = "NS" Or Request("module") = "NS", "", "Display:none"), CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control339() As ListItem
        ' This is the preselected placeholder entry. Its empty value lets a handler tell "nothing
        ' chosen" apart from a real role.
        Dim item As New ListItem()
        item.Selected = True
        item.Value = ""
        item.Text = ""
        ' Text is assigned twice, and the later assignment wins, so the entry displays
        ' "--Select--".
        item.Text = "--Select--"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control340() As ListItem
        Dim item As New ListItem()
        item.Selected = False
        ' Each role is identified by a single letter: "N", "D" and "L". Code reading the selected
        ' value sees these letters, not the display text.
        item.Value = "N"
        item.Text = "Nurse"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control341() As ListItem
        Dim item As New ListItem()
        item.Selected = False
        item.Value = "D"
        item.Text = "Doctor"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control342() As ListItem
        Dim item As New ListItem()
        item.Selected = False
        item.Value = "L"
        item.Text = "Lab Technician"
        Return item
    End Function
End Class
End Namespace
