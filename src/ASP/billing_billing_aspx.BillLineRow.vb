Option Explicit On

Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class billing_billing_aspx
    Inherits BL_Billing

    ''' <summary>
    ''' Builds the server controls for one data-bound billing row of a Repeater: a table row whose
    ''' cells carry per-item values in a TextBox and hidden inputs, plus Edit, Delete and Remark
    ''' controls, and a few unbound footer inputs. Each builder function creates one control, sets
    ''' its ID and attributes, and, for bound controls, attaches a DataBinding handler. Cell
    ''' builders nest their children between whitespace literals through
    ''' IParserAccessor.AddParsedSubObject, and the row builder adds the cells in a fixed order.
    ''' When an item is data-bound, each handler casts sender to its control type and takes the
    ''' RepeaterItem from BindingContainer. It then reads one named column from DataItem by
    ''' late-bound default index and writes it as text with the current culture, so a Nothing or
    ''' DBNull value becomes an empty string.
    ''' </summary>
    Public Sub __DataBinding__control213(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As TextBox = CType(sender, TextBox)
        container = CType(target.BindingContainer, RepeaterItem)
        ' The same ApprovalCode column also fills hidApprvlCode below, so the row carries that
        ' value twice: once in this editable box and once hidden.
        target.Text = Convert.ToString(container.DataItem("ApprovalCode"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this builder when Just My Code is on; the
    ''' same attribute on every builder below has that effect.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control214() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidApprvlCode"
        ' The handler is only registered here; the Value is filled later, when the RepeaterItem is
        ' data-bound, so a row rebuilt on postback without DataBind keeps whatever was posted
        ' back.
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control214
        Return __ctrl
    End Function

    Public Sub __DataBinding__control214(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Reads ApprovalCode the same way the TextBox handler above does; if the two should stay
        ' in step, both must change together.
        target.Value = Convert.ToString(container.DataItem("ApprovalCode"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control215() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidPrPkcode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control215
        Return __ctrl
    End Function

    Public Sub __DataBinding__control215(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' PrPkcode is read by exact column name; renaming the column in the data source without
        ' changing this string breaks the lookup.
        target.Value = Convert.ToString(container.DataItem("PrPkcode"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control216() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidPrRemark"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control216
        Return __ctrl
    End Function

    Public Sub __DataBinding__control216(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' PrRemark is copied as text; the field renders its Value into the page markup for the
        ' row.
        target.Value = Convert.ToString(container.DataItem("PrRemark"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control217() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidRateEdit"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control217
        Return __ctrl
    End Function

    Public Sub __DataBinding__control217(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Numeric values are formatted with the server's current culture, so 12.5 renders as
        ' "12.5" under en-US but "12,5" under de-DE; client script parsing this field must expect
        ' that.
        target.Value = Convert.ToString(container.DataItem("RateEdit"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control218() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidToothNo"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control218
        Return __ctrl
    End Function

    Public Sub __DataBinding__control218(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' ToothNo is written as a string, so a numeric column appears in its culture-specific text
        ' form.
        target.Value = Convert.ToString(container.DataItem("ToothNo"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control219() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The control ID hidinConsult and the column InsConsult bound below use different
        ' spellings, so searching by one name will not find the other.
        __ctrl.ID = "hidinConsult"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control219
        Return __ctrl
    End Function

    Public Sub __DataBinding__control219(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("InsConsult"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control220() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' As with hidinConsult, the control ID hfProcDoCode differs from its column ProDoCode.
        __ctrl.ID = "hfProcDoCode"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control220
        Return __ctrl
    End Function

    Public Sub __DataBinding__control220(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("ProDoCode"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control221() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidShDate"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control221
        Return __ctrl
    End Function

    Public Sub __DataBinding__control221(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        ' If SH_DATE holds a DateTime, its text depends on CurrentCulture: day and month order
        ' differ between en-US and en-GB, and the time part is included, so anything parsing this
        ' value back must use the same culture.
        target.Value = Convert.ToString(container.DataItem("SH_DATE"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control222() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' The ID hidprOpcSlno is bound from the column OPC_SLNO.
        __ctrl.ID = "hidprOpcSlno"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control222
        Return __ctrl
    End Function

    Public Sub __DataBinding__control222(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        container = CType(target.BindingContainer, RepeaterItem)
        target.Value = Convert.ToString(container.DataItem("OPC_SLNO"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control212() As HtmlTableCell
        ' Because RepeaterItem is a naming container, the fixed IDs in this cell, such as appcode
        ' and hidApprvlCode, repeat in every row without clashing; each row gets its own client ID
        ' prefix.
        Dim __ctrl As New HtmlTableCell("td")
        __ctrl.ID = "appcode"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 5%; text-align: left;")
        Dim __ctrl1 As TextBox
        ' Nine hidden inputs follow the TextBox; together with it they make up all ten child
        ' controls of the appcode cell.
        Dim __ctrl2, __ctrl3, __ctrl4, __ctrl5, __ctrl6, __ctrl7, __ctrl8, __ctrl9, __ctrl10 As HtmlInputHidden
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                " & vbCrLf & "                                                "))
        ' Children are added in this order, TextBox first and then the hidden inputs, so their
        ' render order and their positions in the cell's Controls collection follow this sequence.
        __ctrl1 = Me.__BuildControl__control213()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl2 = Me.__BuildControl__control214()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl3 = Me.__BuildControl__control215()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl4 = Me.__BuildControl__control216()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl5 = Me.__BuildControl__control217()
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl6 = Me.__BuildControl__control218()
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl7 = Me.__BuildControl__control219()
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl8 = Me.__BuildControl__control220()
        __parser.AddParsedSubObject(__ctrl8)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl9 = Me.__BuildControl__control221()
        __parser.AddParsedSubObject(__ctrl9)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl10 = Me.__BuildControl__control222()
        __parser.AddParsedSubObject(__ctrl10)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control224() As ImageButton
        Dim __ctrl As New ImageButton()
        ' The stylesheet theme skin is applied before the properties below are set, so the
        ' explicit ImageUrl, CssClass and ToolTip override any skin values.
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imgEdit"
        __ctrl.ImageUrl = "../Img/Edit.png"
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 1px;margin-top:0px;cursor: pointer;")
        ' Clicking raises a Command that bubbles to the Repeater's ItemCommand with CommandName
        ' "EditRow"; handlers tell Edit from Delete by this name.
        __ctrl.CommandName = "EditRow"
        __ctrl.CssClass = "NewButton"
        __ctrl.ToolTip = "Edit Item"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control224
        Return __ctrl
    End Function

    Public Sub __DataBinding__control224(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As ImageButton = CType(sender, ImageButton)
        container = CType(target.BindingContainer, RepeaterItem)
        ' CommandArgument is set at bind time from ItemSlno and kept in view state, so on postback
        ' the command carries the clicked row's ItemSlno without rebinding.
        target.CommandArgument = Convert.ToString(container.DataItem("ItemSlno"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control223() As HtmlTableCell
        ' The wrapper cell holds only the Edit button, surrounded by whitespace literals.
        Dim __ctrl As New HtmlTableCell("td")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 1%; text-align: center;")
        Dim __ctrl1 As ImageButton
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control224()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control226() As ImageButton
        Dim __ctrl As New ImageButton()
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imgDelete"
        CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Clear")
        CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "padding: 2.3px;margin-top:0px; cursor: pointer;")
        __ctrl.CssClass = "NewButton"
        __ctrl.ImageUrl = "../Img/Clear.png"
        __ctrl.ToolTip = "Delete Row"
        ' "DeleteRow" reaches ItemCommand the same way "EditRow" does, with the same ItemSlno
        ' argument, so the CommandName alone decides which action runs.
        __ctrl.CommandName = "DeleteRow"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control226
        Return __ctrl
    End Function

    Public Sub __DataBinding__control226(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As ImageButton = CType(sender, ImageButton)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Uses ItemSlno, the same key as Edit, so both buttons in a row identify the same item.
        target.CommandArgument = Convert.ToString(container.DataItem("ItemSlno"), CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control225() As HtmlTableCell
        Dim __ctrl As New HtmlTableCell("td")
        ' The ID deleteid lets server code find this cell within the RepeaterItem.
        __ctrl.ID = "deleteid"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 1%; text-align: center;")
        Dim __ctrl1 As ImageButton
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control226()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control228() As HtmlGenericControl
        ' The div imgDisc is the server-side handle for the Remark control; it has no DataBinding
        ' handler, so it is the same in every row.
        Dim __ctrl As New HtmlGenericControl("div")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: -3px;padding: 2.3px;")
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
        __ctrl.ID = "imgDisc"
        Dim __parser As IParserAccessor = __ctrl
        ' The img inside is plain markup in a literal, not a server control, so server code cannot
        ' reach it by ID; only client script can.
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    <img src=""../img/Remarks.png"" id=""adddisc"" style=""cursor: pointer;padding:0px;vertical-align: middle;margin-top: -5px;"" title=""Remark"">" & vbCrLf & "                                                "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control227() As HtmlTableCell
        ' This Remark cell is the last cell added to the row.
        Dim __ctrl As New HtmlTableCell("td")
        __ctrl.ID = "tdRemark"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 1%; text-align: center;")
        Dim __ctrl1 As HtmlGenericControl
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl("                                            " & vbCrLf & "                                                "))
        __ctrl1 = Me.__BuildControl__control228()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control110(ByVal __ctrl As HtmlTableCellCollection)
        Dim cell1 As HtmlTableCell = Me.__BuildControl__control111()
        __ctrl.Add(cell1)
        Dim cell10, cell11, cell12, cell13, cell14, cell15, cell16, cell17, cell18, cell19 As HtmlTableCell
        Dim cell2 As HtmlTableCell = Me.__BuildControl__control113()
        __ctrl.Add(cell2)
        Dim cell20, cell21, cell22, cell23, cell24, cell25, cell26 As HtmlTableCell
        Dim cell3 As HtmlTableCell = Me.__BuildControl__control117()
        __ctrl.Add(cell3)
        Dim cell4 As HtmlTableCell = Me.__BuildControl__control119()
        __ctrl.Add(cell4)
        Dim cell5 As HtmlTableCell = Me.__BuildControl__control121()
        __ctrl.Add(cell5)
        Dim cell6 As HtmlTableCell = Me.__BuildControl__control123()
        __ctrl.Add(cell6)
        Dim cell7 As HtmlTableCell = Me.__BuildControl__control127()
        __ctrl.Add(cell7)
        Dim cell8 As HtmlTableCell = Me.__BuildControl__control130()
        __ctrl.Add(cell8)
        Dim cell9 As HtmlTableCell = Me.__BuildControl__control132()
        __ctrl.Add(cell9)
        cell10 = Me.__BuildControl__control134()
        __ctrl.Add(cell10)
        cell11 = Me.__BuildControl__control136()
        __ctrl.Add(cell11)
        cell12 = Me.__BuildControl__control138()
        __ctrl.Add(cell12)
        cell13 = Me.__BuildControl__control140()
        __ctrl.Add(cell13)
        cell14 = Me.__BuildControl__control142()
        __ctrl.Add(cell14)
        cell15 = Me.__BuildControl__control149()
        __ctrl.Add(cell15)
        cell16 = Me.__BuildControl__control158()
        __ctrl.Add(cell16)
        cell17 = Me.__BuildControl__control163()
        __ctrl.Add(cell17)
        cell18 = Me.__BuildControl__control165()
        __ctrl.Add(cell18)
        cell19 = Me.__BuildControl__control167()
        __ctrl.Add(cell19)
        cell20 = Me.__BuildControl__control169()
        __ctrl.Add(cell20)
        cell21 = Me.__BuildControl__control204()
        __ctrl.Add(cell21)
        cell22 = Me.__BuildControl__control209()
        __ctrl.Add(cell22)
        cell23 = Me.__BuildControl__control212()
        __ctrl.Add(cell23)
        cell24 = Me.__BuildControl__control223()
        __ctrl.Add(cell24)
        cell25 = Me.__BuildControl__control225()
        __ctrl.Add(cell25)
        cell26 = Me.__BuildControl__control227()
        __ctrl.Add(cell26)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control109() As HtmlTableRow
        ' Each call creates a new row, so every Repeater item gets its own row and cells rather
        ' than sharing instances.
        Dim __ctrl As New HtmlTableRow()
        __ctrl.TemplateControl = Me
        __ctrl.BgColor = "#f0efef"
        __ctrl.ID = "rwSeleceted"
        ' The cells are built and added before the row's DataBinding handler is attached. On
        ' DataBind, the row's own handler runs before its children bind, because Control.DataBind
        ' raises DataBinding and then binds the children.
        Me.__BuildControl__control110(__ctrl.Cells)
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control109
        Return __ctrl
    End Function

    Public Sub __DataBinding__control109(ByVal sender As Object, ByVal e As EventArgs)
        Dim container As RepeaterItem
        Dim target As HtmlTableRow = CType(sender, HtmlTableRow)
        container = CType(target.BindingContainer, RepeaterItem)
        ' Writes DataSlno into a data-slno attribute on the rendered tr, where client script can
        ' read it. This key comes from DataSlno, while the buttons use ItemSlno.
        CType(target, IAttributeAccessor).SetAttribute("data-slno", Convert.ToString(container.DataItem("DataSlno"), CultureInfo.CurrentCulture))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control108(ByVal __ctrl As Control)
        Dim __ctrl1 As HtmlTableRow
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        __ctrl1 = Me.__BuildControl__control109()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control232() As HtmlTableCell
        ' An empty cell with only an ID and width; it has no children and no binding handler.
        Dim __ctrl As New HtmlTableCell("td")
        __ctrl.ID = "ftdslno"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 2%;")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control234() As HtmlInputText
        ' Unlike the row controls above, this input and the hidden fields after it have no
        ' DataBinding handlers, so their values come only from posted form data or from code that
        ' sets them.
        Dim __ctrl As New HtmlInputText()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
        __ctrl.ID = "TxtCategoryList"
        CType(__ctrl, IAttributeAccessor).SetAttribute("class", "input_allocate4")
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 82%;")
        ' autocomplete="off" asks the browser not to offer previously typed entries in this box.
        CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control235() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidTextCategoryList"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control236() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' Despite its Txt prefix, TxtFootCategoryList is a hidden input, not a text box.
        __ctrl.ID = "TxtFootCategoryList"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control237() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "hidCategoryList"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control238() As HtmlInputHidden
        Dim __ctrl As New HtmlInputHidden()
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ' Last of the footer hidden fields; like the others, it renders with an empty Value until
        ' the browser posts one back or code sets it.
        __ctrl.ID = "hidFootCategorycode"
        Return __ctrl
    End Function
End Class
End Namespace
