Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
Partial Public Class billing_billing_aspx
    Inherits Global.BL_Billing

    ''' <summary>
    ''' Builds the pending-requests section of the billing page: an UpdatePanel whose content is a
    ''' right-aligned detail button, the grdproced grid and a hidden btSelect button, along with
    ''' pieces of repeater-row markup that show sub numbers. Control runs top-down from
    ''' __BuildControlUpdatePanel2 into its content template (control437), which builds the grid;
    ''' control440 then fills the grid's columns from one builder per column, and each builder calls
    ''' small helpers that style its header and item cells. Template columns and repeater literals
    ''' are empty when built, and their DataBinding handlers read each row's data item when that row
    ''' is bound. The builders also store the grid, the select button and the panel in the page
    ''' fields grdproced, btSelect and UpdatePanel2, so page code can reach them once the tree
    ''' exists.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control471(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ' The header and item style helpers in this file share these values, so a column's header
        ' and data cells keep the same 20px width and 11px Arial font; only the Package column
        ' differs, with a 30px header and 25px items.
        ctrl.Width = New Unit(20.0R, UnitType.Pixel)
        ctrl.Font.Names = New String() {"Arial"}
        ctrl.Height = New Unit(2.83F, UnitType.Ex)
        ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Item-cell counterpart of control471 for the Request From column; because it is a separate
    ''' method, it can be changed without touching the header style.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control472(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ctrl.Width = New Unit(20.0R, UnitType.Pixel)
        ctrl.Font.Names = New String() {"Arial"}
        ctrl.Height = New Unit(2.83F, UnitType.Ex)
        ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Builds the Request From column, which shows the OUC_DESC field of each row's data item as
    ''' text; alignment is set here and again inside the style helpers, and the helpers run last, so
    ''' their values are the ones that stick.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control470() As BoundField
        Dim field As BoundField = New BoundField()
        field.DataField = "OUC_DESC"
        field.HeaderText = "Request From"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        ' Passing the style objects lets the helpers change the field's own HeaderStyle and
        ' ItemStyle in place; nothing is returned.
        __BuildControl__control471(field.HeaderStyle)
        __BuildControl__control472(field.ItemStyle)
        Return field
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control474(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ctrl.Width = New Unit(20.0R, UnitType.Pixel)
        ctrl.Font.Names = New String() {"Arial"}
        ctrl.Height = New Unit(2.83F, UnitType.Ex)
        ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control475(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ctrl.Width = New Unit(20.0R, UnitType.Pixel)
        ctrl.Font.Names = New String() {"Arial"}
        ctrl.Height = New Unit(2.83F, UnitType.Ex)
        ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Builds the Ordered date column from PRD_ORDERED_DATE, styled the same way as Request From.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control473() As BoundField
        Dim field As BoundField = New BoundField()
        field.DataField = "PRD_ORDERED_DATE"
        field.HeaderText = "Ordered date"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        ' Day-month-year with a 12-hour clock: a time of 14:05:09 shows as 02:05:09 followed by
        ' the current culture's PM designator, and each slash becomes the culture's date
        ' separator; a string value is shown unformatted because the pattern only applies to
        ' formattable values such as DateTime.
        field.DataFormatString = "{0:dd/MM/yyyy hh:mm:ss tt}"
        __BuildControl__control474(field.HeaderStyle)
        __BuildControl__control475(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Builds the per-row package label; the page's stylesheet skin is applied first, so anything
    ''' set afterwards overrides skin values.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control478() As Label
        Dim packageLabel As Label = New Label()
        packageLabel.TemplateControl = Me
        packageLabel.ApplyStyleSheetSkin(Me)
        packageLabel.ID = "lblPackage"
        ' The text stays empty until the row is data-bound, when the handler below fills it.
        AddHandler packageLabel.DataBinding, AddressOf __DataBinding__control478
        Return packageLabel
    End Function

    ''' <summary>
    ''' Runs once per grid row during DataBind: Eval resolves pkc_desc against the data item
    ''' currently being bound, and ToString turns a database null into an empty string.
    ''' </summary>
    Public Sub __DataBinding__control478(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        Container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = Eval("pkc_desc").ToString()
    End Sub

    ''' <summary>
    ''' Builds the hidden input hfPkCode, which carries each row's package code in the form so it is
    ''' posted back together with that row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control479() As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hfPkCode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control479
        Return hidden
    End Function

    Public Sub __DataBinding__control479(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As IDataItemContainer
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Container = CType(target.BindingContainer, IDataItemContainer)
        ' Reads pk_code by column name from the row's data item through late binding;
        ' Convert.ToString turns Nothing or a database null into an empty string instead of
        ' throwing.
        target.Value = System.Convert.ToString(Container.DataItem("pk_code"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Item template body for the Package column, called once per row. The label and hidden input
    ''' repeat their IDs in every row but stay unique within that row's naming container, which is
    ''' where FindControl locates them.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control477(ByVal ctrl As Control)
        Dim packageLabel As Label
        Dim packageCode As HtmlInputHidden
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        ' These literals reproduce the markup's whitespace around the controls; they affect only
        ' the rendered spacing.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        packageLabel = __BuildControl__control478()
        parser.AddParsedSubObject(packageLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        packageCode = __BuildControl__control479()
        parser.AddParsedSubObject(packageCode)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control480(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ctrl.Width = New Unit(30.0R, UnitType.Pixel)
        ctrl.Font.Names = New String() {"Arial"}
        ctrl.Height = New Unit(2.83F, UnitType.Ex)
        ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control481(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ' Only the Package item cells carry the PInfoTd class, so rules written for that class
        ' reach none of the other columns built here.
        ctrl.CssClass = "PInfoTd"
        ctrl.Width = New Unit(25.0R, UnitType.Pixel)
        ctrl.Font.Names = New String() {"Arial"}
        ctrl.Height = New Unit(2.83F, UnitType.Ex)
        ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Builds the Package column; a TemplateField has no DataField, so all of its content comes
    ''' from the item template control477, which the builder runs for every row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control476() As TemplateField
        Dim field As TemplateField = New TemplateField()
        ' The bindable builder lets the template's controls take part in data binding. Passing
        ' Nothing as the extract method means no values are read back out of the template for
        ' two-way binding.
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control477), Nothing)
        field.HeaderText = "Package"
        __BuildControl__control480(field.HeaderStyle)
        __BuildControl__control481(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Per-row selection checkbox with no data binding, so its checked state comes from the user
    ''' and survives postbacks rather than coming from the data item.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control484() As CheckBox
        Dim check As CheckBox = New CheckBox()
        check.TemplateControl = Me
        check.ApplyStyleSheetSkin(Me)
        check.ID = "chkcheck"
        Return check
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control485() As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        ' hidSingle gets no value or binding here, so it renders empty unless something else sets
        ' its Value.
        hidden.ID = "hidSingle"
        Return hidden
    End Function

    ''' <summary>
    ''' Item template for the selection column: chkcheck and then hidSingle, one pair per row, each
    ''' found by ID inside its row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control483(ByVal ctrl As Control)
        Dim check As CheckBox
        Dim hidden As HtmlInputHidden
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        check = __BuildControl__control484()
        parser.AddParsedSubObject(check)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        hidden = __BuildControl__control485()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    ''' <summary>
    ''' Header checkbox chkAllRequest; it appears once, in the header row, not once per item.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control487() As CheckBox
        Dim check As CheckBox = New CheckBox()
        check.TemplateControl = Me
        check.ApplyStyleSheetSkin(Me)
        check.ID = "chkAllRequest"
        Return check
    End Function

    ''' <summary>
    ''' Header template: the word Select shares a literal with the leading whitespace, so the header
    ''' text renders before the checkbox.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control486(ByVal ctrl As Control)
        Dim check As CheckBox
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            Select "))
        check = __BuildControl__control487()
        parser.AddParsedSubObject(check)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control488(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ctrl.Width = New Unit(20.0R, UnitType.Pixel)
        ctrl.Font.Names = New String() {"Arial"}
        ctrl.Height = New Unit(2.83F, UnitType.Ex)
        ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control489(ByVal ctrl As TableItemStyle)
        ctrl.HorizontalAlign = HorizontalAlign.Left
        ctrl.Width = New Unit(20.0R, UnitType.Pixel)
        ctrl.Font.Names = New String() {"Arial"}
        ctrl.Height = New Unit(2.83F, UnitType.Ex)
        ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Builds the selection column. It has no HeaderText because the header template supplies both
    ''' the label and chkAllRequest, and that template uses the non-bindable builder because the
    ''' header row has no data item.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control482() As TemplateField
        Dim field As TemplateField = New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control483), Nothing)
        field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control486))
        __BuildControl__control488(field.HeaderStyle)
        __BuildControl__control489(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Fills the grid's columns in display order, since collection order is the left-to-right
    ''' order. The four columns built in this file come after seven columns from other builders:
    ''' Request From, Ordered date, Package, and then the selection column.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control440(ByVal ctrl As DataControlFieldCollection)
        Dim column1 As BoundField = __BuildControl__control441()
        ctrl.Add(column1)
        Dim packageColumn, selectColumn As TemplateField
        Dim column2 As TemplateField = __BuildControl__control443()
        ctrl.Add(column2)
        Dim column3 As BoundField = __BuildControl__control448()
        ctrl.Add(column3)
        Dim column4 As TemplateField = __BuildControl__control451()
        ctrl.Add(column4)
        Dim column5 As BoundField = __BuildControl__control458()
        ctrl.Add(column5)
        Dim column6 As TemplateField = __BuildControl__control461()
        ctrl.Add(column6)
        Dim column7 As BoundField = __BuildControl__control467()
        ctrl.Add(column7)
        ' Inserting a column earlier in this sequence shifts the cell index of every later column,
        ' which matters to any code that reads row cells by position.
        Dim requestFromColumn As BoundField = __BuildControl__control470()
        ctrl.Add(requestFromColumn)
        Dim orderedDateColumn As BoundField = __BuildControl__control473()
        ctrl.Add(orderedDateColumn)
        packageColumn = __BuildControl__control476()
        ctrl.Add(packageColumn)
        selectColumn = __BuildControl__control482()
        ctrl.Add(selectColumn)
    End Sub

    ''' <summary>
    ''' Builds grdproced and assigns it to the page field at once, so the field refers to the same
    ''' instance that is added to the tree.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlgrdproced() As GridView
        Dim grid As GridView = New GridView()
        grdproced = grid
        grid.TemplateControl = Me
        ' The skin is applied before the explicit settings below, so these properties override any
        ' values the skin sets.
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "grdproced"
        grid.CssClass = "CommonTable dataTable"
        ' Sorting is enabled, but a header becomes a sort link only for fields that have a
        ' SortExpression, and none of the four fields built in this file sets one.
        grid.AllowSorting = True
        ' With auto generation off, only the columns added by control440 appear; extra fields in
        ' the data source are not shown.
        grid.AutoGenerateColumns = False
        grid.BorderStyle = BorderStyle.None
        grid.CellPadding = 4
        ' Paging is off, so every bound row renders in a single table.
        grid.AllowPaging = False
        grid.GridLines = GridLines.None
        grid.Width = New Unit(100.0R, UnitType.Percentage)
        __BuildControl__control438(grid.PagerSettings)
        __BuildControl__control439(grid.PagerStyle)
        __BuildControl__control440(grid.Columns)
        Return grid
    End Function

    ''' <summary>
    ''' Builds the btSelect button and stores it in the page field of the same name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlbtSelect() As HtmlInputButton
        Dim button As HtmlInputButton = New HtmlInputButton()
        btSelect = button
        button.TemplateControl = Me
        CType(button, IAttributeAccessor).SetAttribute("type", "button")
        button.ID = "btSelect"
        ' display:none keeps the button out of view while it stays in the markup. Its ServerClick
        ' is registered as an async trigger, so firing it refreshes UpdatePanel2 through a partial
        ' postback instead of reloading the whole page.
        CType(button, IAttributeAccessor).SetAttribute("style", "display:none")
        Return button
    End Function

    ''' <summary>
    ''' Content template of UpdatePanel2: a two-row table with the detail button in a right-aligned
    ''' top cell and the grid in the bottom cell, then btSelect after the table.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control437(ByVal ctrl As Control)
        Dim detailButton As HtmlInputButton
        Dim grid As GridView
        Dim selectButton As HtmlInputButton
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        ' The static table markup is split into literals around the controls. Each literal that
        ' opens a cell must come before its control and each closing literal after it, or the
        ' markup nests wrongly.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <table style=""width:100%"">" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td style=""text-align:right"">" & vbCrLf & "                               " & vbCrLf & "                                "))
        detailButton = __BuildControlbtnDetailView()
        parser.AddParsedSubObject(detailButton)
        parser.AddParsedSubObject(New LiteralControl("                " & vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                        <tr>" & vbCrLf & "                            <td>" & vbCrLf & "                                "))
        grid = __BuildControlgrdproced()
        parser.AddParsedSubObject(grid)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </td>" & vbCrLf & "                        </tr>" & vbCrLf & "                    </table>                    " & vbCrLf & "                    "))
        selectButton = __BuildControlbtSelect()
        parser.AddParsedSubObject(selectButton)
        parser.AddParsedSubObject(New LiteralControl("                 " & vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' Wires the trigger by ID: ControlID must match btSelect, and EventName must name a server
    ''' event of that control, which is ServerClick for an HtmlInputButton. If either does not
    ''' match, the UpdatePanel fails when it resolves its triggers.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control491() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "btSelect"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' The same wiring for btSave and its Click event; because the control is resolved by ID at run
    ''' time, renaming it means updating this string too.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control492() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "btSave"
        trigger.EventName = "Click"
        Return trigger
    End Function

    ''' <summary>
    ''' Both entries go into the panel's trigger collection, which the panel reads to decide whether
    ''' a postback from these controls is asynchronous.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control490(ByVal ctrl As UpdatePanelTriggerCollection)
        Dim selectTrigger As AsyncPostBackTrigger = __BuildControl__control491()
        ctrl.Add(selectTrigger)
        Dim saveTrigger As AsyncPostBackTrigger = __BuildControl__control492()
        ctrl.Add(saveTrigger)
    End Sub

    ''' <summary>
    ''' Builds UpdatePanel2 and stores it in the page field. Its content is given as a template
    ''' rather than as child controls, so the grid and buttons are created only when the panel
    ''' instantiates control437 into its content container, not here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlUpdatePanel2() As UpdatePanel
        Dim panel As UpdatePanel = New UpdatePanel()
        UpdatePanel2 = panel
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control437))
        panel.ID = "UpdatePanel2"
        __BuildControl__control490(panel.Triggers)
        Return panel
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control494(ByVal ctrl As Control)
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        ' Adds a block of static markup taken from the page's resource data instead of an inline
        ' string literal.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27397, 1314, True))
    End Sub

    ''' <summary>
    ''' Builds the start of a repeater row. Three static and two bound strings render interleaved as
    ''' static 0, bound 0, static 1, bound 1, static 2, so the bound values land in the 1% cell and
    ''' the 25% cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control496() As DataBoundLiteralControl
        Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                <body>" & vbCrLf & "                                    <tr>" & vbCrLf & "                                        <td style=""width: 1%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 25%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(2, vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control496
        Return literal
    End Function

    Public Sub __DataBind__control496(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As RepeaterItem
        Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
        ' The cast requires this literal to sit inside a Repeater item; any other binding
        ' container raises InvalidCastException.
        Container = CType(target.BindingContainer, RepeaterItem)
        ' Row number: ItemIndex is zero-based, so the first item shows 1 and the tenth shows 10.
        target.SetDataBoundString(0, System.Convert.ToString(Container.ItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        ' PTC_SUBPTNO is read by name from the item's data; a null value renders as an empty
        ' string.
        target.SetDataBoundString(1, System.Convert.ToString(Container.DataItem("PTC_SUBPTNO"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Hidden hdnptno holds the row's PTC_SUBPTNO, so that value is posted back with the form next
    ''' to the visible one.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control497() As HtmlInputHidden
        Dim hidden As HtmlInputHidden = New HtmlInputHidden()
        hidden.TemplateControl = Me
        CType(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnptno"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control497
        Return hidden
    End Function

    Public Sub __DataBinding__control497(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Container As RepeaterItem
        Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
        Container = CType(target.BindingContainer, RepeaterItem)
        ' Eval on the page resolves against the item currently being bound, which is the same item
        ' the visible cell reads through its container.
        target.Value = System.Convert.ToString(Eval("PTC_SUBPTNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Continues the row with five bound values between six static strings. Each static string
    ''' closes the previous cell and opens the next, so the bound values fill cells of 5%, 7%, 5%
    ''' (columnStyle), 5% and 5% width, and the last string opens a right-aligned 5% cell.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control498() As DataBoundLiteralControl
        Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(6, 5)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(1, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 7%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(2, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td class=""columnStyle"" style=""width: 5%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(3, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(4, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(5, vbCrLf & "                                        </td>" & vbCrLf & "                                        <td style=""width: 5%; text-align: right;"">" & vbCrLf & "                                            ")
        ' The five bound strings are filled by __DataBind__control498 when the item is bound;
        ' until then only the static strings render.
        AddHandler literal.DataBinding, AddressOf __DataBind__control498
        Return literal
    End Function
End Class
End Namespace
