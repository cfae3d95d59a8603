' Builds, in code, part of a billing page's control tree: a bordered grid area that wraps a
' repeater, a hidden popup that lists bill rows through the rptPtBillSearch repeater with an OK
' button under it, a reason textbox, an authority dropdown, a TPA table row, insurance labels and
' a New Insurance button. Each builder creates one control, stores it in the page field of the
' same name where one exists, sets its attributes, and appends children through
' IParserAccessor.AddParsedSubObject in the order they render. Repeater templates are wrapped in
' CompiledTemplateBuilder delegates, so their controls are created anew for each instantiated
' item. Bound controls hook DataBinding and read a column from their RepeaterItem's DataItem when
' DataBind runs. Literal fragments open and close HTML tags across sibling controls, so the order
' of the calls is part of the markup.
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    Partial Public Class billing_billing_aspx
        Inherits Global.BL_Billing

        <DebuggerNonUserCode()>
        Private Function __BuildControldiv_medIssueList() As HtmlGenericControl
            ' Builds the inner bordered div that nests inside BillingGridDiv and hosts the
            ' repeater returned by __BuildControlRptProcedReq.
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            ' Storing the instance in the page field gives page code a handle to this exact div
            ' once the tree is built.
            div_medIssueList = div
            div.ID = "div_medIssueList"
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "bedshift_popup_lft LGBorder")
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "width: 100%; border-style: solid; float: left; margin-top: 0px;")
            Dim repeater As Repeater
            ' Children added through IParserAccessor are appended as if parsed from markup, so the
            ' call order below is the render order.
            Dim parser As IParserAccessor = div
            ' The whitespace literals only reproduce the markup's indentation in the output;
            ' dropping them changes rendered spacing, not structure.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            repeater = __BuildControlRptProcedReq()
            parser.AddParsedSubObject(repeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBillingGridDiv() As HtmlGenericControl
            ' Outer grid container; its only real child is div_medIssueList, giving the nesting
            ' BillingGridDiv > div_medIssueList > repeater.
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            BillingGridDiv = div
            ' Ties the div to this page as its containing template control.
            div.TemplateControl = Me
            div.ID = "BillingGridDiv"
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "LGBorder")
            Dim child As HtmlGenericControl
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            ' The child builder also assigns div_medIssueList, so both fields are set by the time
            ' this returns.
            child = __BuildControldiv_medIssueList()
            parser.AddParsedSubObject(child)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control373(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The header template emits one static block from the page's string resource instead
            ' of an inline string; it has no bound parts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4546, 817, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control375() As DataBoundLiteralControl
            ' Two static strings around one bound slot: it renders static 0, then bound 0, then
            ' static 1. Static 0 opens a row and its first cell, and static 1 closes that cell and
            ' opens the second, which the procedure input then fills.
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                        <body>" & vbCrLf & "                                            <tr>" & vbCrLf & "                                                <td style=""width: 1%;"">" & vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 10%;"">" & vbCrLf & "                                                    ")
            ' The bound slot stays empty until the enclosing RepeaterItem is data-bound and raises
            ' this event.
            AddHandler literal.DataBinding, AddressOf __DataBind__control375
            Return literal
        End Function

        Public Sub __DataBind__control375(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer is the RepeaterItem because this literal lives in the item
            ' template; CType throws InvalidCastException if the control is ever bound outside a
            ' repeater item.
            container = CType(literal.BindingContainer, RepeaterItem)
            ' ItemIndex is zero-based, so adding 1 gives a 1-based serial number: the third row,
            ' ItemIndex 2, shows "3".
            literal.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control376() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "lblProcedurelist"
            ' MaxLength 14 becomes the input's maxlength attribute, so the browser stops typing
            ' after 14 characters.
            input.MaxLength = 14
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 87%; text-align: right;")
            ' The text is filled only during data binding; on a postback without rebinding, the
            ' input keeps whatever was posted.
            AddHandler input.DataBinding, AddressOf __DataBinding__control376
            Return input
        End Function

        Public Sub __DataBinding__control376(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim input As HtmlInputText = CType(sender, HtmlInputText)
            container = CType(input.BindingContainer, RepeaterItem)
            ' DataItem is indexed late-bound by column name, so the bound row type must accept a
            ' string index. A null or DBNull value becomes an empty string through
            ' Convert.ToString.
            input.Value = Convert.ToString(container.DataItem("Procedure"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control377() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Inside a repeater item the naming container makes this ID unique per row in the
            ' client markup.
            hidden.ID = "hidlblProcedurelist"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control377
            Return hidden
        End Function

        Public Sub __DataBinding__control377(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Holds the same Procedure value as the visible box, but in a hidden field the user
            ' cannot edit on the page.
            hidden.Value = Convert.ToString(container.DataItem("Procedure"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control378() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidpdcpde"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control378
            Return hidden
        End Function

        Public Sub __DataBinding__control378(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Reads the ProcedureCode column, a separate column from Procedure, so each row
            ' carries both values.
            hidden.Value = Convert.ToString(container.DataItem("ProcedureCode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control379() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            input.TemplateControl = Me
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            ' The approval text box gets no DataBinding handler, so it is not filled from the row;
            ' the bound ApprovalCode goes only into hfApprovalCode below.
            input.ID = "txtApprovalCode"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "input_allocate4")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 90%;")
            ' autocomplete off keeps the browser from suggesting earlier entries in this box.
            DirectCast(input, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control380() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hfApprovalCode"
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control380
            Return hidden
        End Function

        Public Sub __DataBinding__control380(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Reads the ApprovalCode column with the same late-bound lookup and empty-string
            ' handling as the procedure fields.
            hidden.Value = Convert.ToString(container.DataItem("ApprovalCode"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control374(ByVal __ctrl As Control)
            ' Item template for rptPtBillSearch. It produces one table row of three cells: serial
            ' number; procedure text plus two hidden fields; approval input plus its hidden field.
            Dim literal As DataBoundLiteralControl = __BuildControl__control375()
            Dim procedureInput As HtmlInputText
            Dim procedureHidden, procedureCodeHidden As HtmlInputHidden
            Dim approvalInput As HtmlInputText
            Dim approvalHidden As HtmlInputHidden
            Dim parser As IParserAccessor = __ctrl
            ' The literal must come first because its static text opens the row and the first cell
            ' that the following controls sit in.
            parser.AddParsedSubObject(literal)
            procedureInput = __BuildControl__control376()
            parser.AddParsedSubObject(procedureInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            procedureHidden = __BuildControl__control377()
            parser.AddParsedSubObject(procedureHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            procedureCodeHidden = __BuildControl__control378()
            parser.AddParsedSubObject(procedureCodeHidden)
            ' Closes the procedure cell and opens the approval cell, so the hidden fields before
            ' it belong to the procedure cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                                <td style=""width: 10%;"">" & vbCrLf & "                                                    "))
            approvalInput = __BuildControl__control379()
            parser.AddParsedSubObject(approvalInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            approvalHidden = __BuildControl__control380()
            parser.AddParsedSubObject(approvalHidden)
            ' Closes the cell, row and body tags that the first literal opened; editing one
            ' fragment without the other unbalances each row's markup.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        </body>" & vbCrLf & "                                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control381(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' The footer template, like the header, is one resource-backed static block.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5363, 406, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlrptPtBillSearch() As Repeater
            Dim repeater As Repeater = New Repeater()
            rptPtBillSearch = repeater
            ' CompiledTemplateBuilder wraps the builder delegate; the repeater invokes it each
            ' time it instantiates the template, which is once per data item for ItemTemplate and
            ' once for the header and once for the footer.
            repeater.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control373))
            repeater.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control374))
            repeater.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control381))
            repeater.ID = "rptPtBillSearch"
            Return repeater
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtOK() As Button
            Dim button As Button = New Button()
            btOK = button
            ' The page's stylesheet-theme skin is applied before the explicit properties below, so
            ' those assignments override any skinned values.
            button.ApplyStyleSheetSkin(Me)
            button.ID = "btOK"
            button.CssClass = "NewButton"
            button.Text = " OK "
            button.ToolTip = "Show Details[Alt+O]"
            ' The access key matches the Alt+O hint in the tooltip; browsers activate the button
            ' with their access-key modifier.
            button.AccessKey = "O"
            ' Passed as a raw attribute, this style string is written out as given rather than
            ' merged through the Style property.
            DirectCast(button, IAttributeAccessor).SetAttribute("Style", "margin-left: 40%; width: 100px;")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivPatientBillSerach() As HtmlGenericControl
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            ' Popup holding the bill repeater and the OK button; the field lets page code reach
            ' it.
            divPatientBillSerach = div
            div.TemplateControl = Me
            div.ID = "divPatientBillSerach"
            DirectCast(div, IAttributeAccessor).SetAttribute("title", "Patient Bill Details")
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "POPWindow")
            ' display: none makes the popup start hidden; nothing in this file makes it visible.
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "display: none; width: 60%; float: left; height: 300px;")
            Dim repeater As Repeater
            Dim button As Button
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5769, 909, True))
            ' That static block renders nothing (no string resource), so the element the closing div
            ' below pairs with is opened here; else that div ends UpdatePanel1 early in the browser.
            parser.AddParsedSubObject(New LiteralControl("<div>"))
            repeater = __BuildControlrptPtBillSearch()
            parser.AddParsedSubObject(repeater)
            ' The leading closing div tag pairs with the <div> literal added above the repeater.
            ' Changing one side without the other breaks the popup layout.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                            </div>" & vbCrLf & "                            <div style=""width: 98%;"">" & vbCrLf & "                                "))
            ' The OK button renders inside the 98%-wide div opened by the preceding literal, below
            ' the repeater.
            button = __BuildControlbtOK()
            parser.AddParsedSubObject(button)
            ' Closes the 98%-wide div so the outer popup div ends cleanly after the button.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtreason() As TextBox
            Dim textBox As TextBox = New TextBox()
            txtreason = textBox
            textBox.TemplateControl = Me
            ' Skin applied before the ID and style, so the inline width set below takes precedence
            ' over the skin.
            textBox.ApplyStyleSheetSkin(Me)
            textBox.ID = "txtreason"
            DirectCast(textBox, IAttributeAccessor).SetAttribute("Style", "width: 85%;")
            Return textBox
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control383() As ListItem
            Dim item As ListItem = New ListItem()
            ' No Value is set, so ListItem.Value falls back to the Text, and "--Select--" is what
            ' is posted when this placeholder stays selected.
            item.Text = "--Select--"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control382(ByVal __ctrl As ListItemCollection)
            Dim item As ListItem = __BuildControl__control383()
            __ctrl.Add(item)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDdlAuthority() As DropDownList
            Dim dropDown As DropDownList = New DropDownList()
            DdlAuthority = dropDown
            dropDown.TemplateControl = Me
            dropDown.ApplyStyleSheetSkin(Me)
            dropDown.ID = "DdlAuthority"
            DirectCast(dropDown, IAttributeAccessor).SetAttribute("class", "chooseCombo")
            ' Width is set as a typed Unit, 88 percent, rendered through the control's style.
            dropDown.Width = New Unit(88.0R, UnitType.Percentage)
            ' The placeholder is added to Items at build time, so the list starts with it at index
            ' 0.
            __BuildControl__control382(dropDown.Items)
            Return dropDown
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control385() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            cell.Width = "15%"
            Dim parser As IParserAccessor = cell
            ' The first cell holds the caption text "TPA"; the trailing whitespace literal only
            ' keeps indentation.
            parser.AddParsedSubObject(New LiteralControl("TPA" & vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control386() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            cell.Width = "5%"
            Dim parser As IParserAccessor = cell
            ' The colon separator sits in its own narrow cell between the caption and the value.
            parser.AddParsedSubObject(New LiteralControl(":" & vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTpa() As Label
            Dim label As Label = New Label()
            lblTpa = label
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblTpa"
            label.Text = ""
            DirectCast(label, IAttributeAccessor).SetAttribute("Style", "font-size: 11px;")
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control387() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            cell.Width = "30%"
            Dim label As Label
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
            ' The value cell wraps lblTpa, so building the cell also assigns the lblTpa field.
            label = __BuildControllblTpa()
            parser.AddParsedSubObject(label)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control388() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            cell.Width = "15%"
            Dim parser As IParserAccessor = cell
            ' The three cells at 15%, 5% and 30% are empty padding; with the first three the
            ' widths sum to 100% across six columns.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control389() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            cell.Width = "5%"
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control390() As HtmlTableCell
            Dim cell As HtmlTableCell = New HtmlTableCell("td")
            cell.Width = "30%"
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control384(ByVal __ctrl As HtmlTableCellCollection)
            ' Cells are added to the row's collection in render order: caption, colon, value, then
            ' the three padding cells.
            Dim labelCell As HtmlTableCell = __BuildControl__control385()
            __ctrl.Add(labelCell)
            Dim colonCell As HtmlTableCell = __BuildControl__control386()
            __ctrl.Add(colonCell)
            Dim valueCell As HtmlTableCell = __BuildControl__control387()
            __ctrl.Add(valueCell)
            Dim emptyCell1 As HtmlTableCell = __BuildControl__control388()
            __ctrl.Add(emptyCell1)
            Dim emptyCell2 As HtmlTableCell = __BuildControl__control389()
            __ctrl.Add(emptyCell2)
            Dim emptyCell3 As HtmlTableCell = __BuildControl__control390()
            __ctrl.Add(emptyCell3)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControltrTpa() As HtmlTableRow
            Dim row As HtmlTableRow = New HtmlTableRow()
            ' The row is stored in trTpa and has its own ID, so page code can address the whole
            ' TPA row.
            trTpa = row
            row.TemplateControl = Me
            row.ID = "trTpa"
            ' The row's cells are filled through the Cells collection rather than the parser,
            ' which keeps each cell a typed HtmlTableCell.
            __BuildControl__control384(row.Cells)
            Return row
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblInsurance() As Label
            Dim label As Label = New Label()
            ' lblInsurance, lblPolicy, lblScheme and lblPolicyNo all start with empty text and a
            ' 11px font; nothing here assigns their values.
            lblInsurance = label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblInsurance"
            label.Text = ""
            DirectCast(label, IAttributeAccessor).SetAttribute("Style", "font-size: 11px;")
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPolicy() As Label
            Dim label As Label = New Label()
            lblPolicy = label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblPolicy"
            label.Text = ""
            DirectCast(label, IAttributeAccessor).SetAttribute("Style", "font-size: 11px;")
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblScheme() As Label
            Dim label As Label = New Label()
            lblScheme = label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblScheme"
            label.Text = ""
            DirectCast(label, IAttributeAccessor).SetAttribute("Style", "font-size: 11px;")
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPolicyNo() As Label
            Dim label As Label = New Label()
            lblPolicyNo = label
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblPolicyNo"
            label.Text = ""
            DirectCast(label, IAttributeAccessor).SetAttribute("Style", "font-size: 11px;")
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnInsurence() As HtmlInputButton
            Dim button As HtmlInputButton = New HtmlInputButton()
            btnInsurence = button
            ' With type button the input does not submit the form by itself when clicked.
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnInsurence"
            ' The Value becomes the button's caption, and the title repeats it as a tooltip.
            button.Value = "New Insurance"
            DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(button, IAttributeAccessor).SetAttribute("title", "New Insurance")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control391(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            ' Adds a single resource-backed static block into the given container, with no bound
            ' parts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6678, 1634, True))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control393() As DataBoundLiteralControl
            ' Three static strings around two bound slots, rendered static 0, bound 0, static 1,
            ' bound 1, static 2: the serial number goes in the first cell, and the TPA name sits
            ' between the label tags opened by static 1 and closed by static 2.
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    <body>" & vbCrLf & "                                        <tr>" & vbCrLf & "                                            <td class=""TAL"">" & vbCrLf & "                                                ")
            literal.SetStaticString(1, vbCrLf & "                                            </td>" & vbCrLf & "                                            <td class=""TAL"">" & vbCrLf & "                                                <label id=""lbltpa"">")
            literal.SetStaticString(2, "</label>" & vbCrLf & "                                                ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control393
            Return literal
        End Function

        Public Sub __DataBind__control393(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim literal As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            container = CType(literal.BindingContainer, RepeaterItem)
            literal.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
            ' Slot 1 is the TPA_NAME column: for the first row with TPA_NAME "A", the cells show
            ' "1" and "A". Null or DBNull gives an empty label.
            literal.SetDataBoundString(1, Convert.ToString(container.DataItem("TPA_NAME"), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control394() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            ' The ID is repeated in every item, but the RepeaterItem naming container prefixes it
            ' so each row's client ID is distinct.
            hidden.ID = "hdninsslno1"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control394
            Return hidden
        End Function

        Public Sub __DataBinding__control394(ByVal sender As Object, ByVal e As EventArgs)
            Dim container As RepeaterItem
            Dim hidden As HtmlInputHidden = CType(sender, HtmlInputHidden)
            container = CType(hidden.BindingContainer, RepeaterItem)
            ' Stores the row's INS_SLNO column as text, using the same empty-string conversion for
            ' null or DBNull.
            hidden.Value = Convert.ToString(container.DataItem("INS_SLNO"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control395() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            ' Another per-row hidden field, made unique per row by the same naming container.
            hidden.ID = "rpthdnsccode"
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            ' Its value is assigned only when the enclosing item is data-bound, through the
            ' handler attached here.
            AddHandler hidden.DataBinding, AddressOf __DataBinding__control395
            Return hidden
        End Function
    End Class
End Namespace
