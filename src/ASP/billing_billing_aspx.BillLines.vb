Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class billing_billing_aspx
    Inherits BL_Billing

    ''' <summary>
    ''' Creates the Repeater that lists the bill's procedure lines, stores it in the page's
    ''' RptProcedReq field and gives it header, item and footer templates. The header emits the
    ''' opening of table tbl1item and its heading row. The item template runs once per data row. The
    ''' footer adds an entry row and the closing table tag. Because the table is opened in one
    ''' template and closed in another, all three must stay in place for the HTML to be balanced.
    ''' The Repeater creates the header and footer even when the data source has no rows.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlRptProcedReq() As Repeater
        Dim __ctrl As New Repeater()
        ' Assigning the field before the templates are set lets other page code reach the Repeater
        ' through RptProcedReq as soon as this method returns.
        Me.RptProcedReq = __ctrl
        ' Each template wraps a delegate. The Repeater calls it with a new RepeaterItem as the
        ' container, so the controls inside are built afresh for every header, row or footer
        ' instance rather than shared between them.
        __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control106))
        __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control108))
        __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control229))
        ' The ID becomes part of the client ID of every control inside the Repeater, such as
        ' lblunits. Renaming it changes all of those client IDs.
        __ctrl.ID = "RptProcedReq"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the heading-row literal. It holds five fixed HTML pieces and four slots that are
    ''' filled at bind time. On output they alternate: fixed 0, slot 0, fixed 1, slot 1, and so on
    ''' up to fixed 4. This places each slot inside the style attribute of one th element.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control107() As DataBoundLiteralControl
        ' The counts 5 and 4 must match the SetStaticString indexes 0 to 4 below and the
        ' SetDataBoundString indexes 0 to 3 used in __DataBind__control107. A larger index than
        ' declared would fail.
        Dim __ctrl As New DataBoundLiteralControl(5, 4)
        __ctrl.TemplateControl = Me
        ' Opens table tbl1item and its first tr. The id is plain markup, not a server ID, so it
        ' renders exactly as written and gets no naming-container prefix. The string ends inside
        ' an open style attribute, which slot 0 completes.
        __ctrl.SetStaticString(0, vbCrLf & "                                        <table id=""tbl1item"">" & vbCrLf & "                                            <tr>" & vbCrLf & "                                                <th>Sl No</th><th>Category</th><th>Procedure</th><th>Lab</th><th>Units</th><th>Rate</th><th>Disc %</th><th>Disc Amt</th><th>Net Amt</th><th>Ded %</th><th>Deduct</th><th>Co %</th><th>Co-pay Amt</th><th>Tax</th><th style=""")
        __ctrl.SetStaticString(1, """>Tax Amt</th><th style=""")
        __ctrl.SetStaticString(2, """>Cess Amt</th><th>Ins</th><th>Pkg</th><th>Pick Up By</th><th></th><th style=""")
        __ctrl.SetStaticString(3, """>Disc Authority</th><th style=""")
        __ctrl.SetStaticString(4, """>Disc Category</th><th>Approval Code</th><th>Edit</th><th>Delete</th><th>Remark</th>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        ")
        ' If this handler did not run, the four slots would render empty, every dependent th would
        ' get an empty style, and all columns would show.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control107
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the four style slots of the heading row from page state, not from row data. The header
    ''' item has no data row, which is why container.DataItem is never read here. The handler runs
    ''' when the Repeater is data-bound, so hidMhcGst and hfshw_Discount must already hold their
    ''' values at that point.
    ''' </summary>
    Public Sub __DataBind__control107(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Slot 0 is the style of the Tax Amt heading. It is "Display:none" only when
        ' hidMhcGst.Value is exactly "N" and empty otherwise, so any other value, including an
        ' empty one, leaves the column shown.
        target.SetDataBoundString(0, Convert.ToString(IIf(hidMhcGst.Value = "N", "Display:none", ""), CultureInfo.CurrentCulture))
        ' Slot 1 applies the same hidMhcGst test to the Cess Amt heading, so the Tax Amt and Cess
        ' Amt headings always hide or show together.
        target.SetDataBoundString(1, Convert.ToString(IIf(hidMhcGst.Value = "N", "Display:none", ""), CultureInfo.CurrentCulture))
        ' Slot 2 styles the Disc Authority heading. In VB, And binds tighter than Or, so the test
        ' reads: (hfshw_Discount is "N" and module NS) or module LR or module RD, checking both
        ' the Cmodule and module request keys each time. Examples: hfshw_Discount "Y" with
        ' module=LR gives "Display:none"; "Y" with module=NS gives "width: 5%; text-align: left;";
        ' "N" with Cmodule=NS hides the column. A missing request key yields Nothing, which
        ' compares unequal to every code here.
        target.SetDataBoundString(2, Convert.ToString(IIf(hfshw_Discount.Value = "N" And (Request("Cmodule") = "NS" Or Request("module") = "NS") Or (Request("Cmodule") = "LR" Or Request("module") = "LR") Or (Request("Cmodule") = "RD" Or Request("module") = "RD"), "Display:none", "width: 5%; text-align: left;"), CultureInfo.CurrentCulture))
        ' Slot 3, the Disc Category heading style, repeats the slot 2 expression word for word, so
        ' the two columns always hide or show together. A change to one condition must be copied
        ' to the other and to the row cells styled in __DataBinding__control204 and
        ' __DataBinding__control209.
        target.SetDataBoundString(3, Convert.ToString(IIf(hfshw_Discount.Value = "N" And (Request("Cmodule") = "NS" Or Request("module") = "NS") Or (Request("Cmodule") = "LR" Or Request("module") = "LR") Or (Request("Cmodule") = "RD" Or Request("module") = "RD"), "Display:none", "width: 5%; text-align: left;"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Instantiates the header template. The Repeater passes the header RepeaterItem as __ctrl, and
    ''' the heading literal is added as its only child.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control106(ByVal __ctrl As Control)
        Dim __ctrl1 As DataBoundLiteralControl
        ' Children are added through IParserAccessor.AddParsedSubObject, so they join the
        ' container's child collection in call order, which is also their render order.
        Dim __parser As IParserAccessor = __ctrl
        __ctrl1 = Me.__BuildControl__control107()
        __parser.AddParsedSubObject(__ctrl1)
    End Sub

    ''' <summary>
    ''' Builds the serial-number literal: a newline and indentation, one bound slot for Slno, then
    ''' another newline and indentation.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control112() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control112
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes the row's Slno into the literal's slot. container.DataItem is read late-bound by
    ''' column name, so the data item must expose a name indexer and a column called exactly "Slno",
    ''' or binding fails at run time. Convert.ToString turns DBNull or Nothing into an empty string,
    ''' so a null serial renders as an empty cell.
    ''' </summary>
    Public Sub __DataBind__control112(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Numbers are formatted with CultureInfo.CurrentCulture, so the text depends on the
        ' culture of the request thread.
        target.SetDataBoundString(0, Convert.ToString(container.DataItem("Slno"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Wraps the serial-number literal in a plain td with no ID or attributes. The literal brings
    ''' its own whitespace, so no extra literals are added.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control111() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As DataBoundLiteralControl
        Dim __parser As IParserAccessor = __ctrl
        __ctrl1 = Me.__BuildControl__control112()
        __parser.AddParsedSubObject(__ctrl1)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the Category literal in the same shape: one bound slot between two whitespace pieces.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control114() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control114
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the slot with the row's Category column. A DBNull category renders as an empty cell.
    ''' </summary>
    Public Sub __DataBind__control114(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(container.DataItem("Category"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Plain td holding the Category literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control113() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As DataBoundLiteralControl
        Dim __parser As IParserAccessor = __ctrl
        __ctrl1 = Me.__BuildControl__control114()
        __parser.AddParsedSubObject(__ctrl1)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Literal for the procedure-name cell, one slot between whitespace pieces.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control118() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control118
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes the row's Procedure column into the slot, converted with the current culture like the
    ''' other literals.
    ''' </summary>
    Public Sub __DataBind__control118(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(container.DataItem("Procedure"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Procedure cell. Unlike its neighbours, it has a server ID, so server code can locate it
    ''' within a row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control117() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        ' "tddesc" repeats in every row. It stays unique only because each RepeaterItem is a
        ' naming container, so FindControl on a row's item finds that row's cell, and the rendered
        ' client ID carries the row prefix.
        __ctrl.ID = "tddesc"
        Dim __ctrl1 As DataBoundLiteralControl
        Dim __parser As IParserAccessor = __ctrl
        __ctrl1 = Me.__BuildControl__control118()
        __parser.AddParsedSubObject(__ctrl1)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Literal for the Lab cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control120() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control120
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the Lab cell from the row's Lab column. A null value renders as an empty cell.
    ''' </summary>
    Public Sub __DataBind__control120(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(container.DataItem("Lab"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Plain td holding the Lab literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control119() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As DataBoundLiteralControl
        Dim __parser As IParserAccessor = __ctrl
        __ctrl1 = Me.__BuildControl__control120()
        __parser.AddParsedSubObject(__ctrl1)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Units text box of a row. It renders as an editable input whose value posts back, so units
    ''' can be changed line by line. Its ID repeats in every row and is kept apart by each item's
    ''' naming container.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control122() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblunits"
        ' autocomplete "off" asks the browser not to offer earlier entries in this per-row numeric
        ' box. The other editable row and footer boxes set the same attribute.
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control122
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds the row's Units into both the box value and a data-prevvalue attribute. The attribute
    ''' is static markup, so it keeps the bound figure after the user edits the box. For example,
    ''' bound 2 and edited to 3 leaves the box holding 3 while data-prevvalue still reads 2.
    ''' </summary>
    Public Sub __DataBinding__control122(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Units"), CultureInfo.CurrentCulture)
        ' The column is converted a second time for the attribute. Both strings must be formatted
        ' the same way for them to be comparable when unedited.
        CType(target, IAttributeAccessor).SetAttribute("data-prevvalue", Convert.ToString(container.DataItem("Units"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' td holding the Units box, padded by whitespace literals before and after it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control121() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control122()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Rate text box of a row, editable like Units and posted back on submit.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control124() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblRate"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control124
        Return __ctrl
    End Function

    ''' <summary>
    ''' Puts the row's Rate into the box and into data-prevvalue, both formatted with the current
    ''' culture. For example, a Rate of 1250.5 renders as "1250.5" under en-US but as "1250,5" under
    ''' a culture that uses a comma decimal separator.
    ''' </summary>
    Public Sub __DataBinding__control124(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Rate"), CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-prevvalue", Convert.ToString(container.DataItem("Rate"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden input hidrte, a posted copy of the row's Rate.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control125() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidrte"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control125
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores Rate again, so the bound rate is posted back as a form field alongside whatever the
    ''' user typed into the lblRate box.
    ''' </summary>
    Public Sub __DataBinding__control125(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Rate"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidOrgrate for the row's Orgrate column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control126() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidOrgrate"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control126
        Return __ctrl
    End Function

    ''' <summary>
    ''' Orgrate is a column separate from Rate, so the two may differ per row. With lblRate and
    ''' hidrte, the cell carries three rate values.
    ''' </summary>
    Public Sub __DataBinding__control126(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Orgrate"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Rate cell. The editable box comes first, then hidrte, then hidOrgrate, each separated by
    ''' whitespace literals. Child order is render order, and the hidden inputs take no space on
    ''' screen.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control123() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control124()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control125()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control126()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Discount-percentage text box of a row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control128() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblDiscPercentage"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control128
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds the "Disc%" column (the percent sign is part of the name) to the box value and to
    ''' data-prevvalue.
    ''' </summary>
    Public Sub __DataBinding__control128(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Disc%"), CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-prevvalue", Convert.ToString(container.DataItem("Disc%"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden input hiddiscprc, a posted copy of the discount percentage.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control129() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hiddiscprc"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control129
        Return __ctrl
    End Function

    ''' <summary>
    ''' Also bound from "Disc%", so on first render the box, its data-prevvalue and this field all
    ''' hold the same text.
    ''' </summary>
    Public Sub __DataBinding__control129(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Disc%"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Discount-percentage cell: the box, then its hidden copy.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control127() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control128()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control129()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Discount-amount text box of a row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control131() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lbldiscamt"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control131
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds DiscAmt to the box and to data-prevvalue.
    ''' </summary>
    Public Sub __DataBinding__control131(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("DiscAmt"), CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-prevvalue", Convert.ToString(container.DataItem("DiscAmt"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Cell holding only the discount-amount box. Its hidden copy, hiddiscamt, sits in the
    ''' all-hidden cell built by __BuildControl__control169.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control130() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control131()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Net amount of a row, shown as a Label rather than an input, so it cannot be typed into.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control133() As Label
        Dim __ctrl As New Label()
        ' ApplyStyleSheetSkin copies any stylesheet-theme skin for Label onto the control.
        ' Properties set after it override the skin.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblnetItem"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control133
        Return __ctrl
    End Function

    ''' <summary>
    ''' Sets the label text from NetAmt. A Label renders as a span, and span text is not part of the
    ''' posted form. hidNtAmt carries the same value as a form field.
    ''' </summary>
    Public Sub __DataBinding__control133(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(container.DataItem("NetAmt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' td holding the net-amount label between whitespace literals.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control132() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control133()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Deduction-percentage box with class "Instxt". The Deduct, Co % and Co-pay Amt boxes use the
    ''' same class, so the four insurance boxes can be selected as one group by class name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control135() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lbldedperc"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Instxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control135
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds the "Ded%" column to the box value and data-prevvalue. hiddedper holds a third copy.
    ''' </summary>
    Public Sub __DataBinding__control135(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Ded%"), CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-prevvalue", Convert.ToString(container.DataItem("Ded%"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' td holding the deduction-percentage box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control134() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control135()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Deduct-amount box, also class Instxt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control137() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblDeduct"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Instxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control137
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds Deduct to the box value and data-prevvalue. The hidden copy is hidDduct.
    ''' </summary>
    Public Sub __DataBinding__control137(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Deduct"), CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-prevvalue", Convert.ToString(container.DataItem("Deduct"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' td holding the Deduct box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control136() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control137()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Co-pay percentage box, class Instxt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control139() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblCopayperc"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Instxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control139
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds the "Co%" column to the box and data-prevvalue. hidCo holds another copy.
    ''' </summary>
    Public Sub __DataBinding__control139(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Co%"), CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-prevvalue", Convert.ToString(container.DataItem("Co%"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' td holding the co-pay percentage box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control138() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control139()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Co-pay amount box, class Instxt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control141() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblcopayamt"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Instxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control141
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds CoPayAmt to the box and data-prevvalue. hidCoPAmt holds another copy.
    ''' </summary>
    Public Sub __DataBinding__control141(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("CoPayAmt"), CultureInfo.CurrentCulture)
        CType(target, IAttributeAccessor).SetAttribute("data-prevvalue", Convert.ToString(container.DataItem("CoPayAmt"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' td holding the co-pay amount box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control140() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control141()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Tax box of a row, class "Taxtxt". The footer's txtTaxAmt carries the same class name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control143() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblTax"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Taxtxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control143
        Return __ctrl
    End Function

    ''' <summary>
    ''' Binds Tax to the box value only. Unlike the other editable boxes it gets no data-prevvalue,
    ''' and the bound tax is also copied into hidTax.
    ''' </summary>
    Public Sub __DataBinding__control143(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Tax"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidTax for the row's tax.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control144() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidTax"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control144
        Return __ctrl
    End Function

    ''' <summary>
    ''' Copy of Tax posted as a hidden field next to the visible box.
    ''' </summary>
    Public Sub __DataBinding__control144(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Tax"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidTaxCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control145() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidTaxCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control145
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores TaxCode, which no visible control in the row shows.
    ''' </summary>
    Public Sub __DataBinding__control145(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("TaxCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidSalesperc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control146() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidSalesperc"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control146
        Return __ctrl
    End Function

    ''' <summary>
    ''' Bound from the TaxSalePer column. The field ID and the column name differ, so search for
    ''' both when tracing this value.
    ''' </summary>
    Public Sub __DataBinding__control146(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("TaxSalePer"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidSgstper.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control147() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidSgstper"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control147
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the row's Sgstper column.
    ''' </summary>
    Public Sub __DataBinding__control147(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Sgstper"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidCessper.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control148() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCessper"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control148
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the row's Cessper column.
    ''' </summary>
    Public Sub __DataBinding__control148(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Cessper"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Tax cell. It holds the Tax box followed by five hidden inputs in this order: hidTax,
    ''' hidTaxCode, hidSalesperc, hidSgstper, hidCessper. All of them live in the same RepeaterItem,
    ''' so each row's set can be found together by these IDs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control142() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __ctrl4 As HtmlInputHidden
        Dim __ctrl5 As HtmlInputHidden
        Dim __ctrl6 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control143()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control144()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control145()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control146()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl5 = Me.__BuildControl__control147()
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl6 = Me.__BuildControl__control148()
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Row tax-amount Label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control150() As Label
        Dim __ctrl As New Label()
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblTaxAmt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control150
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the label from TaxAmt. As a span it is not posted, so hidtaxamt carries the same value
    ''' as a form field.
    ''' </summary>
    Public Sub __DataBinding__control150(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(container.DataItem("TaxAmt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidtaxamt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control151() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidtaxamt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control151
        Return __ctrl
    End Function

    ''' <summary>
    ''' Posted copy of TaxAmt.
    ''' </summary>
    Public Sub __DataBinding__control151(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("TaxAmt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidChTax.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control152() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidChTax"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control152
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the ChTax column.
    ''' </summary>
    Public Sub __DataBinding__control152(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("ChTax"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidCrTax.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control153() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCrTax"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control153
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the CrTax column.
    ''' </summary>
    Public Sub __DataBinding__control153(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("CrTax"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidSgstCh.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control154() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidSgstCh"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control154
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the SgstCh column.
    ''' </summary>
    Public Sub __DataBinding__control154(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("SgstCh"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidSgstCr.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control155() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidSgstCr"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control155
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the SgstCr column.
    ''' </summary>
    Public Sub __DataBinding__control155(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("SgstCr"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidCgstCh.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control156() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCgstCh"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control156
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the CgstCh column.
    ''' </summary>
    Public Sub __DataBinding__control156(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("CgstCh"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidCgstCr.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control157() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCgstCr"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control157
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the CgstCr column.
    ''' </summary>
    Public Sub __DataBinding__control157(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("CgstCr"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Tax-amount cell. It holds the label followed by seven hidden inputs: hidtaxamt, hidChTax,
    ''' hidCrTax, hidSgstCh, hidSgstCr, hidCgstCh, hidCgstCr. Whether the cell renders at all is
    ''' decided at bind time by __DataBinding__control149.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control149() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As Label
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __ctrl4 As HtmlInputHidden
        Dim __ctrl5 As HtmlInputHidden
        Dim __ctrl6 As HtmlInputHidden
        Dim __ctrl7 As HtmlInputHidden
        Dim __ctrl8 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control150()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control151()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control152()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control153()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl5 = Me.__BuildControl__control154()
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl6 = Me.__BuildControl__control155()
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl7 = Me.__BuildControl__control156()
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl8 = Me.__BuildControl__control157()
        __parser.AddParsedSubObject(__ctrl8)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ' The cell's own DataBinding handler runs before its children bind, so its Visible setting
        ' is in place while the label and hidden fields take their values.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control149
        Return __ctrl
    End Function

    ''' <summary>
    ''' Decides per row whether the tax-amount cell is output, using the same hidMhcGst test as the
    ''' Tax Amt heading.
    ''' </summary>
    Public Sub __DataBinding__control149(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlTableCell = CType(sender, HtmlTableCell)
        container = CType(target.BindingContainer, RepeaterItem)
        ' The IIf amounts to hidMhcGst.Value <> "N". Visible = False stops the cell and all eight
        ' of its controls from rendering, so none of those hidden fields is posted back for the
        ' row.
        target.Visible = CBool(IIf(hidMhcGst.Value = "N", False, True))
    End Sub

    ''' <summary>
    ''' Row cess-amount Label.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control159() As Label
        Dim __ctrl As New Label()
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblCessAmt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control159
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the label from CessAmt. hidCessAmt posts the same value.
    ''' </summary>
    Public Sub __DataBinding__control159(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Text = Convert.ToString(container.DataItem("CessAmt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidCessAmt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control160() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCessAmt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control160
        Return __ctrl
    End Function

    ''' <summary>
    ''' Posted copy of CessAmt.
    ''' </summary>
    Public Sub __DataBinding__control160(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("CessAmt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidChCess.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control161() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidChCess"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control161
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the ChCess column.
    ''' </summary>
    Public Sub __DataBinding__control161(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("ChCess"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidCrCess.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control162() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCrCess"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control162
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the CrCess column.
    ''' </summary>
    Public Sub __DataBinding__control162(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("CrCess"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Cess-amount cell. It holds the label and three hidden inputs, hidCessAmt, hidChCess and
    ''' hidCrCess, in that order. Its visibility is set at bind time by __DataBinding__control158.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control158() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As Label
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __ctrl4 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control159()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control160()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control161()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control162()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control158
        Return __ctrl
    End Function

    ''' <summary>
    ''' Applies the same rule as the tax-amount cell. When hidMhcGst.Value is "N", the cess cell and
    ''' its three hidden fields are not rendered for this row.
    ''' </summary>
    Public Sub __DataBinding__control158(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlTableCell = CType(sender, HtmlTableCell)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Visible = CBool(IIf(hidMhcGst.Value = "N", False, True))
    End Sub

    ''' <summary>
    ''' Insured checkbox of a row, an HTML input whose checked state posts back.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control164() As HtmlInputCheckBox
        Dim __ctrl As New HtmlInputCheckBox()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
        __ctrl.ID = "chkInsured"
        ' Class "chkItem" marks the per-row insured checkboxes so they can be picked out as a
        ' group.
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "chkItem")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control164
        Return __ctrl
    End Function

    ''' <summary>
    ''' Checked only when Insured converts to exactly "Y". "N", "y", an empty string or DBNull all
    ''' leave it clear. The raw Insured value is kept separately in hidInsur.
    ''' </summary>
    Public Sub __DataBinding__control164(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Checked = (Convert.ToString(container.DataItem("Insured"), CultureInfo.CurrentCulture) = "Y")
    End Sub

    ''' <summary>
    ''' td holding the insured checkbox.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control163() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputCheckBox
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control164()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Package flag of a row as a server CheckBox.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control166() As CheckBox
        Dim __ctrl As New CheckBox()
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "chkpk"
        ' Enabled = False renders the checkbox disabled, so the user sees the flag but cannot
        ' toggle it.
        __ctrl.Enabled = False
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control166
        Return __ctrl
    End Function

    ''' <summary>
    ''' Checked only when PK converts to exactly "Y". Any other value, including DBNull, shows it
    ''' clear.
    ''' </summary>
    Public Sub __DataBinding__control166(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As CheckBox = CType(sender, CheckBox)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Checked = (Convert.ToString(container.DataItem("PK"), CultureInfo.CurrentCulture) = "Y")
    End Sub

    ''' <summary>
    ''' td holding the package checkbox.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control165() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As CheckBox
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control166()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Literal for the Pick Up By text.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control168() As DataBoundLiteralControl
        Dim __ctrl As New DataBoundLiteralControl(2, 1)
        __ctrl.TemplateControl = Me
        __ctrl.SetStaticString(0, vbCrLf & "                                                ")
        __ctrl.SetStaticString(1, vbCrLf & "                                            ")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control168
        Return __ctrl
    End Function

    ''' <summary>
    ''' Writes the row's PickUpBy column into the slot.
    ''' </summary>
    Public Sub __DataBind__control168(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        target.SetDataBoundString(0, Convert.ToString(container.DataItem("PickUpBy"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' No whitespace literals are added around the child, because the literal's own fixed pieces
    ''' already supply the newline and indentation.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control167() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As DataBoundLiteralControl
        Dim __parser As IParserAccessor = __ctrl
        __ctrl1 = Me.__BuildControl__control168()
        __parser.AddParsedSubObject(__ctrl1)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Hidden input hidRemovd.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control170() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidRemovd"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control170
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the row's Removed column, which no visible control shows.
    ''' </summary>
    Public Sub __DataBinding__control170(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Removed"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidProcdreCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control171() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidProcdreCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control171
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores ProcedureCode, kept alongside the procedure name shown in tddesc.
    ''' </summary>
    Public Sub __DataBinding__control171(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("ProcedureCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidItemSlno.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control172() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidItemSlno"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control172
        Return __ctrl
    End Function

    ''' <summary>
    ''' ItemSlno is a column distinct from Slno, which the first cell displays, so the two can hold
    ''' different numbers.
    ''' </summary>
    Public Sub __DataBinding__control172(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("ItemSlno"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidBMCCNT.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control173() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidBMCCNT"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control173
        Return __ctrl
    End Function

    ''' <summary>
    ''' Bound from the BMC_CNT column. The ID drops the underscore.
    ''' </summary>
    Public Sub __DataBinding__control173(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("BMC_CNT"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidProMastSlNo.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control174() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidProMastSlNo"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control174
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the row's ProMastSlNo column.
    ''' </summary>
    Public Sub __DataBinding__control174(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("ProMastSlNo"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hfRejectedStatus.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control175() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hfRejectedStatus"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control175
        Return __ctrl
    End Function

    ''' <summary>
    ''' Bound from the PAC_REJECT column. The field name and column name differ.
    ''' </summary>
    Public Sub __DataBinding__control175(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("PAC_REJECT"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hiddedper.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control176() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hiddedper"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control176
        Return __ctrl
    End Function

    ''' <summary>
    ''' Another copy of "Ded%". On first render, lbldedperc's value, its data-prevvalue and this
    ''' field all hold the same text.
    ''' </summary>
    Public Sub __DataBinding__control176(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Ded%"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidDduct.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control177() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDduct"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control177
        Return __ctrl
    End Function

    ''' <summary>
    ''' Posted copy of Deduct, matching the lblDeduct box at bind time.
    ''' </summary>
    Public Sub __DataBinding__control177(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Deduct"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidCo.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control178() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCo"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control178
        Return __ctrl
    End Function

    ''' <summary>
    ''' Posted copy of "Co%".
    ''' </summary>
    Public Sub __DataBinding__control178(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Co%"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidCoPAmt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control179() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCoPAmt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control179
        Return __ctrl
    End Function

    ''' <summary>
    ''' Posted copy of CoPayAmt.
    ''' </summary>
    Public Sub __DataBinding__control179(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("CoPayAmt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hiddiscamt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control180() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hiddiscamt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control180
        Return __ctrl
    End Function

    ''' <summary>
    ''' Posted copy of DiscAmt, the value shown in the lbldiscamt box.
    ''' </summary>
    Public Sub __DataBinding__control180(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("DiscAmt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidNtAmt.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control181() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidNtAmt"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control181
        Return __ctrl
    End Function

    ''' <summary>
    ''' Posted form of NetAmt. The lblnetItem label shows the same value but is not a form field.
    ''' </summary>
    Public Sub __DataBinding__control181(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("NetAmt"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidSchemeDiscper.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control182() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidSchemeDiscper"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control182
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the "SchemeDisc%" column, which has no visible box in the row.
    ''' </summary>
    Public Sub __DataBinding__control182(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("SchemeDisc%"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hfProcApprovalreqd.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control183() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hfProcApprovalreqd"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control183
        Return __ctrl
    End Function

    ''' <summary>
    ''' The column name "approvalreqd" is all lower case. It must match the data source's column as
    ''' written.
    ''' </summary>
    Public Sub __DataBinding__control183(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("approvalreqd"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidExcludeProc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control184() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidExcludeProc"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control184
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores the CreditExcludeProc column. The footer counterpart is hidFootExcludeProc.
    ''' </summary>
    Public Sub __DataBinding__control184(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("CreditExcludeProc"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidInsur.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control185() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidInsur"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control185
        Return __ctrl
    End Function

    ''' <summary>
    ''' Keeps Insured exactly as converted, whereas the chkInsured box reduces it to checked for "Y"
    ''' and clear for anything else.
    ''' </summary>
    Public Sub __DataBinding__control185(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("Insured"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidDiscCtegory.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control186() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDiscCtegory"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control186
        Return __ctrl
    End Function

    ''' <summary>
    ''' Stores DiscountCategory, the same column the lblDiscCategory box shows.
    ''' </summary>
    Public Sub __DataBinding__control186(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("DiscountCategory"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Cell made only of seventeen hidden inputs, so it looks empty on screen while posting all of
    ''' them. They are added in a fixed order, from hidRemovd through hidDiscCtegory, each preceded
    ''' by a whitespace literal and with a final literal closing the cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control169() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputHidden
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __ctrl4 As HtmlInputHidden
        Dim __ctrl5 As HtmlInputHidden
        Dim __ctrl6 As HtmlInputHidden
        Dim __ctrl7 As HtmlInputHidden
        Dim __ctrl8 As HtmlInputHidden
        Dim __ctrl9 As HtmlInputHidden
        Dim __ctrl10 As HtmlInputHidden
        Dim __ctrl11 As HtmlInputHidden
        Dim __ctrl12 As HtmlInputHidden
        Dim __ctrl13 As HtmlInputHidden
        Dim __ctrl14 As HtmlInputHidden
        Dim __ctrl15 As HtmlInputHidden
        Dim __ctrl16 As HtmlInputHidden
        Dim __ctrl17 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control170()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control171()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control172()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control173()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl5 = Me.__BuildControl__control174()
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl6 = Me.__BuildControl__control175()
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl7 = Me.__BuildControl__control176()
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl8 = Me.__BuildControl__control177()
        __parser.AddParsedSubObject(__ctrl8)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl9 = Me.__BuildControl__control178()
        __parser.AddParsedSubObject(__ctrl9)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl10 = Me.__BuildControl__control179()
        __parser.AddParsedSubObject(__ctrl10)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl11 = Me.__BuildControl__control180()
        __parser.AddParsedSubObject(__ctrl11)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl12 = Me.__BuildControl__control181()
        __parser.AddParsedSubObject(__ctrl12)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl13 = Me.__BuildControl__control182()
        __parser.AddParsedSubObject(__ctrl13)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl14 = Me.__BuildControl__control183()
        __parser.AddParsedSubObject(__ctrl14)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl15 = Me.__BuildControl__control184()
        __parser.AddParsedSubObject(__ctrl15)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl16 = Me.__BuildControl__control185()
        __parser.AddParsedSubObject(__ctrl16)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl17 = Me.__BuildControl__control186()
        __parser.AddParsedSubObject(__ctrl17)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Discount-authority text box of a row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control205() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblDiscAthority"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control205
        Return __ctrl
    End Function

    Public Sub __DataBinding__control205(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Binds DiscAuth to the box value with no data-prevvalue. hidDcAuth keeps a posted copy.
        target.Value = Convert.ToString(container.DataItem("DiscAuth"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidDcAuthCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control206() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDcAuthCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control206
        Return __ctrl
    End Function

    Public Sub __DataBinding__control206(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Stores DiscAuthCode, which no visible control shows.
        target.Value = Convert.ToString(container.DataItem("DiscAuthCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidDcAuth.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control207() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDcAuth"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control207
        Return __ctrl
    End Function

    Public Sub __DataBinding__control207(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Copy of DiscAuth, bound from the same column as the visible box.
        target.Value = Convert.ToString(container.DataItem("DiscAuth"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Discount-authority cell. It holds the box, hidDcAuthCode and hidDcAuth, and its style is set
    ''' at bind time by __DataBinding__control204.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control204() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control205()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control206()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control207()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        ' Attaching the handler to the cell lets its style depend on page state each time the row
        ' binds.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control204
        Return __ctrl
    End Function

    ''' <summary>
    ''' Sets the cell's style with the same expression as heading slot 2. For example, Cmodule=RD
    ''' hides it whatever hfshw_Discount holds, and hfshw_Discount "Y" with module=NS shows it at 5%
    ''' width.
    ''' </summary>
    Public Sub __DataBinding__control204(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlTableCell = CType(sender, HtmlTableCell)
        container = CType(target.BindingContainer, RepeaterItem)
        ' "Display:none" hides the cell only through CSS. The cell and its inputs are still
        ' rendered and still posted back.
        CType(target, IAttributeAccessor).SetAttribute("style", Convert.ToString(IIf(hfshw_Discount.Value = "N" And (Request("Cmodule") = "NS" Or Request("module") = "NS") Or (Request("Cmodule") = "LR" Or Request("module") = "LR") Or (Request("Cmodule") = "RD" Or Request("module") = "RD"), "Display:none", "width: 5%; text-align: left;"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Discount-category text box of a row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control210() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "lblDiscCategory"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control210
        Return __ctrl
    End Function

    Public Sub __DataBinding__control210(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputText = CType(sender, HtmlInputText)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Binds DiscountCategory to the box value. The same column also fills hidDiscCtegory.
        target.Value = Convert.ToString(container.DataItem("DiscountCategory"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input hidDiscCtegoryCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control211() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDiscCtegoryCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control211
        Return __ctrl
    End Function

    Public Sub __DataBinding__control211(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Stores DiscountCategoryCode, which no visible control shows.
        target.Value = Convert.ToString(container.DataItem("DiscountCategoryCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Discount-category cell: the box and its code field. Its style is set by
    ''' __DataBinding__control209.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control209() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control210()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control211()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control209
        Return __ctrl
    End Function

    ''' <summary>
    ''' Uses the same expression as heading slot 3 and the discount-authority cell, so both discount
    ''' cells hide together when the module is LR or RD, or when hfshw_Discount is "N" with module
    ''' NS.
    ''' </summary>
    Public Sub __DataBinding__control209(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlTableCell = CType(sender, HtmlTableCell)
        container = CType(target.BindingContainer, RepeaterItem)
        ' As with the authority cell, this hides the cell through CSS only, so its inputs are
        ' still posted.
        CType(target, IAttributeAccessor).SetAttribute("style", Convert.ToString(IIf(hfshw_Discount.Value = "N" And (Request("Cmodule") = "NS" Or Request("module") = "NS") Or (Request("Cmodule") = "LR" Or Request("module") = "LR") Or (Request("Cmodule") = "RD" Or Request("module") = "RD"), "Display:none", "width: 5%; text-align: left;"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Approval-code entry as a server TextBox with skin applied. Its DataBinding is handled by
    ''' __DataBinding__control213.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control213() As TextBox
        Dim __ctrl As New TextBox()
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblApprovalCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control213
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer cell built from __BuildControl__control234 to __BuildControl__control238. It holds a
    ''' text box followed by four hidden inputs, separated by whitespace literals in that order.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control233() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __ctrl4 As HtmlInputHidden
        Dim __ctrl5 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control234()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control235()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control236()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control237()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl5 = Me.__BuildControl__control238()
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Procedure entry box of the footer row. Footer controls get no DataBinding handler, so row
    ''' data never fills them; they start empty unless given a literal value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control240() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "TxtProcedurelist"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootprocedureCode, the footer's counterpart of the rows'
    ''' hidProcdreCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control241() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootprocedureCode"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootPromastSlno, counterpart of hidProMastSlNo.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control242() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootPromastSlno"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootinConsult.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control243() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootinConsult"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer procedure cell: the entry box followed by its three hidden inputs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control239() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __ctrl4 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control240()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control241()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control242()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control243()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer Lab entry box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control245() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtLab"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' td holding the footer Lab box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control244() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control245()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer Units entry box. The footer is its own naming container, so this ID does not clash
    ''' with any row control.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control247() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtUnits"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' td holding the footer Units box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control246() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control247()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer Rate entry box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control249() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtRate"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidRate.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control250() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidRate"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootRateEdit, which has no row counterpart.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control251() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootRateEdit"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootOrgrate, counterpart of the rows' hidOrgrate.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control252() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootOrgrate"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer Rate cell: the box, then hidRate, hidFootRateEdit and hidFootOrgrate in that order.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control248() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __ctrl4 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control249()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control250()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control251()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control252()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer discount-percentage entry box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control254() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtDiscPercentage"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootDiscPercentage.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control255() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootDiscPercentage"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidDiscPercentage.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control256() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDiscPercentage"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootSchemeDiscper, counterpart of the rows' hidSchemeDiscper.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control257() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootSchemeDiscper"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer discount-percentage cell: the box and its three hidden inputs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control253() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __ctrl4 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control254()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control255()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control256()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control257()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer discount-amount entry box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control259() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtDiscAmount"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootDiscAmount.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control260() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootDiscAmount"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidDiscAmount.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control261() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDiscAmount"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer discount-amount cell: the box, then its two hidden inputs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control258() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control259()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control260()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control261()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer net-amount box. It starts at "0.00" and cannot be typed into.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control263() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtNetAmount"
        __ctrl.Value = "0.00"
        ' readonly with an empty value renders as readonly="", which browsers treat as read-only.
        ' Unlike a disabled input, a read-only one is still posted back.
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootNetAmount.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control264() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootNetAmount"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidNetAmount.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control265() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidNetAmount"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer net-amount cell: the read-only box and its two hidden inputs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control262() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control263()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control264()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control265()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer deduction-percentage box. Class "InsFoottxt" groups the four footer insurance boxes
    ''' the same way "Instxt" groups the row ones.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control267() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtDeductPerc"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "InsFoottxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidDeductPerc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control268() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDeductPerc"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootDeductPerc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control269() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootDeductPerc"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer deduction-percentage cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control266() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control267()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control268()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control269()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer deduct-amount box. It starts at "0.00" and, unlike txtNetAmount, stays editable.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control271() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtDeduct"
        __ctrl.Value = "0.00"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "InsFoottxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidDeduct.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control272() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidDeduct"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootDeduct.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control273() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootDeduct"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer deduct-amount cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control270() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control271()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control272()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control273()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer co-pay percentage box, class InsFoottxt, starting empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control275() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtCoPaymentPerc"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "InsFoottxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootCoPaymentPerc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control276() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootCoPaymentPerc"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidCoPaymentPerc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control277() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCoPaymentPerc"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer co-pay percentage cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control274() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control275()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control276()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control277()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer co-pay amount box. It starts at "0.00" and stays editable.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control279() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtCopaymentAmount"
        __ctrl.Value = "0.00"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "InsFoottxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidCopaymentAmount.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control280() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCopaymentAmount"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootCopaymentAmount.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control281() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootCopaymentAmount"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer co-pay amount cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control278() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control279()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control280()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control281()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootSalesperc, counterpart of the rows' hidSalesperc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control283() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootSalesperc"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootSgstper, counterpart of hidSgstper.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control284() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootSgstper"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootCessPer, counterpart of hidCessper.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control285() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootCessPer"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer cell with only three hidden inputs, so this footer position shows nothing on screen
    ''' while still posting the three rates.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control282() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputHidden
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control283()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control284()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control285()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer tax-amount box. It starts at "0.00" and is read-only, so its value still posts back.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control303() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtTaxAmt"
        __ctrl.Value = "0.00"
        ' The class attribute carries three names. "Taxtxt" is the same class as the rows' lblTax
        ' box.
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4 txtDecimal Taxtxt")
        CType(__ctrl, IAttributeAccessor).SetAttribute("readonly", "")
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fills the Pick Up By list with the items from __BuildControl__control339 to
    ''' __BuildControl__control342. Add order is display order, and with no selection set the first
    ''' item is the one shown selected.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control338(ByVal __ctrl As ListItemCollection)
        Dim __ctrl1 As ListItem = Me.__BuildControl__control339()
        __ctrl.Add(__ctrl1)
        Dim __ctrl2 As ListItem = Me.__BuildControl__control340()
        __ctrl.Add(__ctrl2)
        Dim __ctrl3 As ListItem = Me.__BuildControl__control341()
        __ctrl.Add(__ctrl3)
        Dim __ctrl4 As ListItem = Me.__BuildControl__control342()
        __ctrl.Add(__ctrl4)
    End Sub

    ''' <summary>
    ''' Footer Pick Up By dropdown with skin applied.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control337() As DropDownList
        Dim __ctrl As New DropDownList()
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "ddlPickUpBy"
        ' The fixed items are added at build time, so the list is full before any data binding or
        ' posted selection is applied.
        Me.__BuildControl__control338(__ctrl.Items)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer Pick Up By cell. The literal from __BuildControl__control336 comes first, then the
    ''' dropdown, then a closing literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control335() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As DataBoundLiteralControl
        Dim __ctrl2 As DropDownList
        Dim __parser As IParserAccessor = __ctrl
        __ctrl1 = Me.__BuildControl__control336()
        __parser.AddParsedSubObject(__ctrl1)
        __ctrl2 = Me.__BuildControl__control337()
        __parser.AddParsedSubObject(__ctrl2)
        ' The trailing literal emits a closing span tag. Any change to the markup added before the
        ' dropdown must keep that span balanced.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </span>" & vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootExcludeProc, counterpart of the rows' hidExcludeProc.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control287() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootExcludeProc"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer cell holding only hidFootExcludeProc, so it looks empty on screen.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control286() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control287()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer approval entry box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control289() As HtmlInputText
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "txtApproval"
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootApprvlrqd, the footer's counterpart of the rows'
    ''' approval-required field.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control290() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootApprvlrqd"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer hidden input hidFootApprvlCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control291() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidFootApprvlCode"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Footer approval cell: the box, then its two hidden inputs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control288() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As HtmlInputText
        Dim __ctrl2 As HtmlInputHidden
        Dim __ctrl3 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control289()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control290()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control291()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Add button of the footer row, an ImageButton with skin applied.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control293() As ImageButton
        Dim __ctrl As New ImageButton()
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imgAdd"
        ' The image path is relative, so it resolves against the page's folder. Moving the page to
        ' a different folder depth changes which file is requested.
        __ctrl.ImageUrl = "../Img/Add.png"
        __ctrl.AlternateText = "Add"
        ' Clicking posts back, and the command bubbles from the footer item. The Repeater then
        ' raises ItemCommand with e.CommandName "AddRow" and e.Item set to the footer, which gives
        ' server code access to the footer boxes filled in beside the button.
        __ctrl.CommandName = "AddRow"
        __ctrl.ToolTip = "Add Item"
        Return __ctrl
    End Function

    ''' <summary>
    ''' td holding the Add button.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control292() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Dim __ctrl1 As ImageButton
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control293()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Empty footer cell that keeps a column position in the row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control294() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Second empty footer cell, kept as the last position of the row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control295() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Adds the footer row's 26 cells. Their order is the column order, which lines them up with
    ''' the 26 headings. For example, cell 19 (ddlPickUpBy) sits under "Pick Up By", cell 23
    ''' (txtApproval) under "Approval Code" and cell 24 (imgAdd) under "Edit".
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control231(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = Me.__BuildControl__control232()
        __ctrl.Add(cell1)
        Dim cell2 As HtmlTableCell = Me.__BuildControl__control233()
        __ctrl.Add(cell2)
        Dim cell3 As HtmlTableCell = Me.__BuildControl__control239()
        __ctrl.Add(cell3)
        Dim cell4 As HtmlTableCell = Me.__BuildControl__control244()
        __ctrl.Add(cell4)
        Dim cell5 As HtmlTableCell = Me.__BuildControl__control246()
        __ctrl.Add(cell5)
        Dim cell6 As HtmlTableCell = Me.__BuildControl__control248()
        __ctrl.Add(cell6)
        Dim cell7 As HtmlTableCell = Me.__BuildControl__control253()
        __ctrl.Add(cell7)
        Dim cell8 As HtmlTableCell = Me.__BuildControl__control258()
        __ctrl.Add(cell8)
        Dim cell9 As HtmlTableCell = Me.__BuildControl__control262()
        __ctrl.Add(cell9)
        Dim cell10 As HtmlTableCell = Me.__BuildControl__control266()
        __ctrl.Add(cell10)
        Dim cell11 As HtmlTableCell = Me.__BuildControl__control270()
        __ctrl.Add(cell11)
        Dim cell12 As HtmlTableCell = Me.__BuildControl__control274()
        __ctrl.Add(cell12)
        Dim cell13 As HtmlTableCell = Me.__BuildControl__control278()
        __ctrl.Add(cell13)
        Dim cell14 As HtmlTableCell = Me.__BuildControl__control282()
        __ctrl.Add(cell14)
        Dim cell15 As HtmlTableCell = Me.__BuildControl__control302()
        __ctrl.Add(cell15)
        Dim cell16 As HtmlTableCell = Me.__BuildControl__control311()
        __ctrl.Add(cell16)
        Dim cell17 As HtmlTableCell = Me.__BuildControl__control316()
        __ctrl.Add(cell17)
        Dim cell18 As HtmlTableCell = Me.__BuildControl__control320()
        __ctrl.Add(cell18)
        ' Cells are added in column order, not builder-number order. That is why
        ' __BuildControl__control286 follows control335 and control288 follows control330.
        ' Reordering these calls shifts every later column.
        Dim cell19 As HtmlTableCell = Me.__BuildControl__control335()
        __ctrl.Add(cell19)
        Dim cell20 As HtmlTableCell = Me.__BuildControl__control286()
        __ctrl.Add(cell20)
        Dim cell21 As HtmlTableCell = Me.__BuildControl__control324()
        __ctrl.Add(cell21)
        Dim cell22 As HtmlTableCell = Me.__BuildControl__control330()
        __ctrl.Add(cell22)
        Dim cell23 As HtmlTableCell = Me.__BuildControl__control288()
        __ctrl.Add(cell23)
        Dim cell24 As HtmlTableCell = Me.__BuildControl__control292()
        __ctrl.Add(cell24)
        Dim cell25 As HtmlTableCell = Me.__BuildControl__control294()
        __ctrl.Add(cell25)
        Dim cell26 As HtmlTableCell = Me.__BuildControl__control295()
        __ctrl.Add(cell26)
    End Sub

    ''' <summary>
    ''' Builds the footer's server row trFooter and fills its Cells collection.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control230() As HtmlTableRow
        Dim __ctrl As New HtmlTableRow()
        ' TemplateControl ties the row to this page, so controls created inside resolve their
        ' template context, such as relative paths and skins, against it.
        __ctrl.TemplateControl = Me
        ' "trFooter" is unique within the footer RepeaterItem, so server code can find the row
        ' there with FindControl.
        __ctrl.ID = "trFooter"
        Me.__BuildControl__control231(__ctrl.Cells)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Instantiates the footer template into the footer RepeaterItem: a whitespace literal, the
    ''' trFooter row, then the markup that closes the table opened by the header.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control229(ByVal __ctrl As Control)
        Dim __ctrl1 As HtmlTableRow
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        __ctrl1 = Me.__BuildControl__control230()
        __parser.AddParsedSubObject(__ctrl1)
        ' This literal closes table tbl1item. The header template leaves the table open for the
        ' rows and this footer, so removing the footer would leave the table unclosed.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        </table>" & vbCrLf & "                                    "))
    End Sub
End Class
End Namespace
