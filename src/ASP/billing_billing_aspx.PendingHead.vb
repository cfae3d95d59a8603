Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class billing_billing_aspx
    Inherits Global.BL_Billing

    ''' <summary>
    ''' Builds the centered 5% cell of each trData row. It holds one checkbox from
    ''' __BuildControl__control514, followed by six hidden inputs from __BuildControl__control515
    ''' through __BuildControl__control520. Each one is added in sequence.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control513() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "width: 5%; text-align:center")
        Dim checkBox As HtmlInputCheckBox
        Dim hidden1, hidden2, hidden3, hidden4, hidden5, hidden6 As HtmlInputHidden
        ' Children are appended through IParserAccessor, so the order of the calls below is the
        ' order they render in. The LiteralControl line breaks only keep the markup's spacing and
        ' carry no data.
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        checkBox = __BuildControl__control514()
        parser.AddParsedSubObject(checkBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        hidden1 = __BuildControl__control515()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        hidden2 = __BuildControl__control516()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        hidden3 = __BuildControl__control517()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        hidden4 = __BuildControl__control518()
        parser.AddParsedSubObject(hidden4)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        hidden5 = __BuildControl__control519()
        parser.AddParsedSubObject(hidden5)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        hidden6 = __BuildControl__control520()
        parser.AddParsedSubObject(hidden6)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Fills the row's cell collection with exactly two cells in render order: first the cell from
    ''' __BuildControl__control511, then the checkbox-and-hidden-fields cell from
    ''' __BuildControl__control513.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control510(ByVal __ctrl As HtmlTableCellCollection)
        Dim firstCell As HtmlTableCell = __BuildControl__control511()
        __ctrl.Add(firstCell)
        Dim secondCell As HtmlTableCell = __BuildControl__control513()
        __ctrl.Add(secondCell)
    End Sub

    ''' <summary>
    ''' Creates the visible trData row for one rptPendingHead item. It runs inside the item
    ''' template, so every outer item gets its own row instance.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control509() As HtmlTableRow
        Dim row As New HtmlTableRow()
        row.TemplateControl = Me
        CType(row, IAttributeAccessor).SetAttribute("class", "MedRow")
        ' The fixed ID "trData" repeats in every item. Each RepeaterItem is a naming container, so
        ' rendered client IDs stay distinct, and FindControl on an item returns that item's own
        ' row.
        row.ID = "trData"
        CType(row, IAttributeAccessor).SetAttribute("style", "background-color: #EEEEEE")
        ' The row hands its Cells collection to the helper, which adds the cells directly instead
        ' of returning them.
        __BuildControl__control510(row.Cells)
        Return row
    End Function

    ''' <summary>
    ''' The header of rptPendingDetail is one literal taken from the page's resource content rather
    ''' than an inline string. Nothing else sits between the enclosing div and the first item row,
    ''' so any opening markup that pairs with the footer's closing table tag has to come from this
    ''' literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control522(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(31346, 257, True))
    End Sub

    ''' <summary>
    ''' Seven static strings and six data-bound strings render interleaved: static 0, bound 0,
    ''' static 1, bound 1, and so on through bound 5, then static 6. Together they write two table
    ''' rows: a package caption row, and the start of a detail row whose first cell shows the serial
    ''' number.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control524() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(7, 6)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                                <tr style='")
        literal.SetStaticString(1, "' class='")
        ' Static 2 ends with "Package : ", so bound slot 2 places the package description text
        ' inside the caption cell.
        literal.SetStaticString(2, "'>" & vbCrLf & "                                                    <td style=""width:100%;"">" & vbCrLf & "                                                       Package : ")
        literal.SetStaticString(3, vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                                <tr style='")
        literal.SetStaticString(4, "' class='")
        ' Static 5 opens the serial-number cell and leaves it open. The hidden inputs added in
        ' __BuildControl__control523 land inside it, and the first static string of
        ' __BuildControl__control532 closes it.
        literal.SetStaticString(5, "'>" & vbCrLf & "                                                    <td style=""text-align: center; width: 5%;"">" & vbCrLf & "                                                        ")
        literal.SetStaticString(6, vbCrLf & "                                                        ")
        ' The bound slots stay empty until DataBind raises DataBinding on this literal.
        AddHandler literal.DataBinding, AddressOf __DataBind__control524
        Return literal
    End Function

    ''' <summary>
    ''' Runs while each rptPendingDetail item is data-bound. The cast requires the literal to sit
    ''' directly in a RepeaterItem template, and DataItem is only populated during binding.
    ''' </summary>
    Public Sub __DataBind__control524(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Caption row visibility: the row shows only when PK_CODE is not "N" and the item is the
        ' first one. For example, PK_CODE "P1" at item 0 gives "" (visible), and "P1" at item 2
        ' gives "Display:none". "N" at item 0 is hidden as well.
        target.SetDataBoundString(0, Convert.ToString(IIf(container.DataItem("PK_CODE") <> "N" And container.ItemIndex = "0", "", "Display:none"), System.Globalization.CultureInfo.CurrentCulture))
        ' A Prc_Priority of "H" gives the caption row the class HighPriority, and any other value
        ' leaves the class empty. Slot 4 repeats this test for the detail row, so both rows share
        ' the highlight.
        target.SetDataBoundString(1, Convert.ToString(IIf(container.DataItem("Prc_Priority") = "H", "HighPriority", ""), System.Globalization.CultureInfo.CurrentCulture))
        ' Only this slot is HTML-encoded; slots 0, 1, 3 and 4 are fixed strings chosen by IIf.
        ' Convert.ToString turns DBNull or Nothing into an empty string, so a missing description
        ' prints just "Package : ".
        target.SetDataBoundString(2, System.Web.HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("Pkc_Desc"), System.Globalization.CultureInfo.CurrentCulture)))
        ' Detail row visibility uses the opposite test: an item whose PK_CODE is anything other
        ' than "N" has its detail row hidden. For example, "N" gives "" (shown) and "P1" gives
        ' "Display:none".
        target.SetDataBoundString(3, Convert.ToString(IIf(container.DataItem("PK_CODE") <> "N", "Display:none", ""), System.Globalization.CultureInfo.CurrentCulture))
        target.SetDataBoundString(4, Convert.ToString(IIf(container.DataItem("Prc_Priority") = "H", "HighPriority", ""), System.Globalization.CultureInfo.CurrentCulture))
        ' The serial number is one-based and follows item position, not any data column: ItemIndex
        ' 0 shows "1", and ItemIndex 4 shows "5".
        target.SetDataBoundString(5, Convert.ToString(container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden input that holds the item's PD_CODE. Hidden inputs post their values with the form,
    ''' so the server can read per-item values back from each RepeaterItem.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control525() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnPendingprocedure_PdCode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control525
        Return hidden
    End Function

    Public Sub __DataBinding__control525(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' The value is written only during data binding. On a postback that does not rebind, the
        ' control instead takes the posted form value.
        target.Value = Convert.ToString(container.DataItem("PD_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control526() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnPendingprocedure_PkCode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control526
        Return hidden
    End Function

    Public Sub __DataBinding__control526(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Holds PK_CODE, the same column that decides row visibility and the checkbox's initial
        ' state in this repeater.
        target.Value = Convert.ToString(container.DataItem("PK_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control527() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnItemPrSlno"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control527
        Return hidden
    End Function

    Public Sub __DataBinding__control527(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' PR_SLNO is stored here and also written as the checkbox's class in
        ' __DataBinding__control533, so both controls carry the same value for an item.
        target.Value = Convert.ToString(container.DataItem("PR_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control528() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnOrderDate"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control528
        Return hidden
    End Function

    Public Sub __DataBinding__control528(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' The conversion uses the current culture, so if Prd_Ordered_Date is a date value, its
        ' text form here depends on the server's culture settings whenever it is parsed back.
        target.Value = Convert.ToString(container.DataItem("Prd_Ordered_Date"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control529() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidPrddate"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control529
        Return hidden
    End Function

    Public Sub __DataBinding__control529(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Prd_Date is kept in its own hidden input, separate from Prd_Ordered_Date, and goes
        ' through the same culture-dependent conversion.
        target.Value = Convert.ToString(container.DataItem("Prd_Date"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control530() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnUserCode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control530
        Return hidden
    End Function

    Public Sub __DataBinding__control530(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' US_CODE is copied as plain text; an empty or null column gives an empty value.
        target.Value = Convert.ToString(container.DataItem("US_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control531() As HtmlInputHidden
        Dim hidden As New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnQty"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control531
        Return hidden
    End Function

    Public Sub __DataBinding__control531(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' PendingQty feeds both this hidden input and the visible quantity cell in
        ' __DataBind__control532, so the posted and displayed quantities come from one column.
        target.Value = Convert.ToString(container.DataItem("PendingQty"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Six static strings interleave with five bound ones. Static 0 closes the serial cell; the
    ''' bound slots then fill the CPT_CODE cell, a description cell with a tooltip, the description
    ''' text, the remarks cell and the quantity cell. Static 5 opens the last cell, which the
    ''' checkbox fills next.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control532() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(6, 5)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                                    </td>" & vbCrLf & vbCrLf & "                                                    <td style=""width: 15%"">" & vbCrLf & "                                                        <div style=""word-wrap: break-word; word-break: break-all;"">" & vbCrLf & "                                                            ")
        ' Static 1 ends inside the single-quoted title attribute, so bound slot 1 becomes the
        ' description cell's tooltip.
        literal.SetStaticString(1, vbCrLf & "                                                        </div>" & vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width:35%""  title='")
        literal.SetStaticString(2, "'>" & vbCrLf & "                                                        <div style=""white-space:normal; word-break: break-all;"" class=""spnPatientName"">" & vbCrLf & "                                                            ")
        literal.SetStaticString(3, vbCrLf & "                                                        </div>" & vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width:30%"">" & vbCrLf & "                                                        <div style=""white-space:normal; word-break: break-word;"">" & vbCrLf & "                                                            ")
        literal.SetStaticString(4, vbCrLf & "                                                        </div>" & vbCrLf & "                                                    </td>" & vbCrLf & "                                                    <td style=""width: 10%;text-align:center"">" & vbCrLf & "                                                        <div>" & vbCrLf & "                                                            ")
        literal.SetStaticString(5, vbCrLf & "                                                        </div>" & vbCrLf & "                                                    </td>" & vbCrLf & vbCrLf & "                                                    <td style=""text-align: center; width: 5%"">" & vbCrLf & "                                                        <div>" & vbCrLf & "                                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control532
        Return literal
    End Function

    Public Sub __DataBind__control532(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Every slot here is HTML-encoded. PDC_DESC is bound twice, once as the cell's title and
        ' once as its visible text, so the full description stays readable on hover even after the
        ' cell wraps it.
        target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("CPT_CODE"), System.Globalization.CultureInfo.CurrentCulture)))
        target.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PDC_DESC"), System.Globalization.CultureInfo.CurrentCulture)))
        target.SetDataBoundString(2, System.Web.HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PDC_DESC"), System.Globalization.CultureInfo.CurrentCulture)))
        target.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("REMARKS"), System.Globalization.CultureInfo.CurrentCulture)))
        target.SetDataBoundString(4, System.Web.HttpUtility.HtmlEncode(Convert.ToString(container.DataItem("PendingQty"), System.Globalization.CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Per-item selection checkbox, rendered inside the cell left open by static 5 of
    ''' __BuildControl__control532.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control533() As HtmlInputCheckBox
        Dim checkBox As New HtmlInputCheckBox()
        checkBox.TemplateControl = Me
        CType(checkBox, IAttributeAccessor).SetAttribute("type", "checkbox")
        checkBox.ID = "chkIndItem"
        AddHandler checkBox.DataBinding, AddressOf __DataBinding__control533
        Return checkBox
    End Function

    Public Sub __DataBinding__control533(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputCheckBox = CType(sender, HtmlInputCheckBox)
        container = CType(target.BindingContainer, RepeaterItem)
        ' The class attribute receives the item's PR_SLNO, the same value held by hdnItemPrSlno
        ' for that item.
        CType(target, IAttributeAccessor).SetAttribute("class", Convert.ToString(container.DataItem("PR_SLNO"), System.Globalization.CultureInfo.CurrentCulture))
        ' Checked only when PK_CODE equals "N": "N" gives True and "P1" gives False. Those non-"N"
        ' items also have their detail row hidden by __DataBind__control524.
        target.Checked = CBool(IIf(container.DataItem("PK_CODE") <> "N", False, True))
    End Sub

    ''' <summary>
    ''' Item template of rptPendingDetail, run once per data item. The order of the adds is fixed
    ''' because tags are split across literals: the head literal leaves the serial cell open, and
    ''' the seven hidden inputs go inside it. The body literal then closes that cell and writes the
    ''' rest, and the checkbox and final literal finish the row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control523(ByVal __ctrl As Control)
        Dim headLiteral As DataBoundLiteralControl = __BuildControl__control524()
        Dim checkBox As HtmlInputCheckBox
        Dim hidden1, hidden2, hidden3, hidden4, hidden5, hidden6, hidden7 As HtmlInputHidden
        Dim bodyLiteral As DataBoundLiteralControl
        Dim parser As IParserAccessor = __ctrl
        ' No whitespace literal comes before the head literal, because its static 0 already starts
        ' with a line break.
        parser.AddParsedSubObject(headLiteral)
        hidden1 = __BuildControl__control525()
        parser.AddParsedSubObject(hidden1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden2 = __BuildControl__control526()
        parser.AddParsedSubObject(hidden2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden3 = __BuildControl__control527()
        parser.AddParsedSubObject(hidden3)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden4 = __BuildControl__control528()
        parser.AddParsedSubObject(hidden4)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden5 = __BuildControl__control529()
        parser.AddParsedSubObject(hidden5)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden6 = __BuildControl__control530()
        parser.AddParsedSubObject(hidden6)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        hidden7 = __BuildControl__control531()
        parser.AddParsedSubObject(hidden7)
        ' No spacing literal separates hidden7, the body literal or the checkbox, because the body
        ' literal's static strings supply the markup around them.
        bodyLiteral = __BuildControl__control532()
        parser.AddParsedSubObject(bodyLiteral)
        checkBox = __BuildControl__control533()
        parser.AddParsedSubObject(checkBox)
        ' Closes the div, cell and row left open by the last static string of the body literal.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </div>" & vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Footer of rptPendingDetail; it only closes the table whose rows the item template writes.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control534(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </table>" & vbCrLf & "                                            "))
    End Sub

    ''' <summary>
    ''' Nested repeater created inside every rptPendingHead item, so each outer item owns a separate
    ''' rptPendingDetail with its own items. No data source is assigned here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control521() As Repeater
        Dim repeater As New Repeater()
        repeater.TemplateControl = Me
        ' Each template wraps a build method. The repeater instantiates the header and footer once
        ' and calls __BuildControl__control523 once per data item.
        repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control522))
        repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control523))
        repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control534))
        ' Templates are instantiated only later, when the repeater creates its items, so assigning
        ' the ID after them changes nothing.
        repeater.ID = "rptPendingDetail"
        Return repeater
    End Function

    ''' <summary>
    ''' Item template of rptPendingHead. For each outer data item it writes the trData row, then a
    ''' second row spanning six columns whose div hosts that item's nested rptPendingDetail.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control508(ByVal __ctrl As Control)
        Dim row As HtmlTableRow
        Dim detailRepeater As Repeater
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        row = __BuildControl__control509()
        parser.AddParsedSubObject(row)
        ' Opens the row, cell and div that wrap the nested repeater; the closing literal below
        ' must stay paired with this one.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <tr class=""rowShowSubTbl"">" & vbCrLf & "                                <td colspan=""6"">" & vbCrLf & "                                    <div class=""divShowSubTblClass"" id=""divShowSubTblId"">" & vbCrLf & "                                        "))
        ' The nested repeater has to sit between the opening and closing literals, or its rows
        ' would render outside the divShowSubTblClass container.
        detailRepeater = __BuildControl__control521()
        parser.AddParsedSubObject(detailRepeater)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    </div>" & vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' Footer of rptPendingHead; it closes the outer table.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control535(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </table>" & vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' Builds the outer repeater: header from __BuildControl__control504, items from
    ''' __BuildControl__control508, and footer from __BuildControl__control535.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptPendingHead() As Repeater
        Dim repeater As New Repeater()
        ' Stored in the rptPendingHead field before its templates are attached, so other members
        ' of the class reach this instance through that field.
        rptPendingHead = repeater
        repeater.TemplateControl = Me
        repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control504))
        repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control508))
        repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control535))
        repeater.ID = "rptPendingHead"
        Return repeater
    End Function
End Class
End Namespace
