Namespace ASP
Partial Public Class billing_billing_aspx
    Inherits Global.BL_Billing

    ''' <summary>
    ''' Runs on the DataBinding event of the row literal in the linked-patient item template, once
    ''' for each repeater row. Each SetDataBoundString index fills the next gap between the
    ''' literal's static segments, so indices 0 to 4 must stay in the same order as the placeholders
    ''' in its markup.
    ''' </summary>
    Public Sub __DataBind__control498(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim literal As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        ' BindingContainer is the RepeaterItem that owns this literal, and its DataItem is the
        ' current row, read here by column name through late binding. The cast fails if the
        ' literal is placed outside a repeater item.
        container = CType(literal.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Convert.ToString turns a DBNull column into an empty string. HtmlEncode escapes
        ' characters such as < and &, so patient text renders as text and not as markup.
        literal.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PTC_PTNAME"), System.Globalization.CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Gender"), System.Globalization.CultureInfo.CurrentCulture)))
        ' The three address columns are joined with + before conversion, and no separator is
        ' inserted. Spacing between the parts comes only from the stored values: parts "12 Main
        ' St", "Block B" and "Town" show as "12 Main StBlock BTown".
        literal.SetDataBoundString(2, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PTC_LOADD1") + container.DataItem("PTC_LOADD2") + container.DataItem("PTC_LOADD4"), System.Globalization.CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PTC_MOBILE"), System.Globalization.CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(4, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("relations"), System.Globalization.CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Builds the per-row checkbox. Every row gets the same ID "chkcheck", which stays distinct in
    ''' the page because each RepeaterItem is a naming container that prefixes its children's client
    ''' IDs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control499() As System.Web.UI.WebControls.CheckBox
        Dim checkBox As System.Web.UI.WebControls.CheckBox = New System.Web.UI.WebControls.CheckBox()
        checkBox.TemplateControl = Me
        ' Applies any theme stylesheet skin for CheckBox while the control is still being built,
        ' before it joins the item's control tree.
        checkBox.ApplyStyleSheetSkin(Me)
        checkBox.ID = "chkcheck"
        Return checkBox
    End Function

    ''' <summary>
    ''' Item template builder for rptlinkedpatient, called once for each data row when the repeater
    ''' binds. The order of the AddParsedSubObject calls is the render order: leading literal,
    ''' hidden input, bound row literal, checkbox, then closing markup. Reordering the calls
    ''' reorders the HTML.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control495(__ctrl As System.Web.UI.Control)
        Dim headLiteral As System.Web.UI.DataBoundLiteralControl = __BuildControl__control496()
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim dataLiteral As System.Web.UI.DataBoundLiteralControl
        Dim checkBox As System.Web.UI.WebControls.CheckBox
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(headLiteral)
        hidden = __BuildControl__control497()
        parser.AddParsedSubObject(hidden)
        dataLiteral = __BuildControl__control498()
        parser.AddParsedSubObject(dataLiteral)
        checkBox = __BuildControl__control499()
        parser.AddParsedSubObject(checkBox)
        ' This static text closes the cell and row opened by the earlier literals, so it has to
        ' stay the last child added.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </td>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </body>" & vbCrLf & "                            "))
    End Sub

    ''' <summary>
    ''' Footer template. It only emits the closing table tag, so the table begun in the header
    ''' markup closes when the footer renders.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control500(__ctrl As System.Web.UI.Control)
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                </table>" & vbCrLf & "                            "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlrptlinkedpatient() As System.Web.UI.WebControls.Repeater
        Dim repeater As System.Web.UI.WebControls.Repeater = New System.Web.UI.WebControls.Repeater()
        ' The page field is assigned before the templates are set, so page code can reach this
        ' repeater through rptlinkedpatient.
        rptlinkedpatient = repeater
        ' Each template is a delegate wrapped in CompiledTemplateBuilder. The repeater calls the
        ' header and footer builders once and the item builder once per data row when it is
        ' data-bound. With an empty data source, only the header and footer are created.
        repeater.HeaderTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control494))
        repeater.ItemTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control495))
        repeater.FooterTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control500))
        repeater.ID = "rptlinkedpatient"
        Return repeater
    End Function

    ''' <summary>
    ''' Builds the Linked Patients container. The display:none in its inline style means it starts
    ''' hidden, and nothing in this builder shows it. The title attribute carries the caption text,
    ''' and the div holds only the repeater padded by whitespace literals.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivLinkPatient() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim div As System.Web.UI.HtmlControls.HtmlGenericControl = New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        DivLinkPatient = div
        div.TemplateControl = Me
        div.ID = "DivLinkPatient"
        CType(div, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Linked Patients")
        CType(div, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none;")
        Dim repeater As System.Web.UI.WebControls.Repeater
        Dim parser As System.Web.UI.IParserAccessor = div
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        "))
        repeater = __BuildControlrptlinkedpatient()
        parser.AddParsedSubObject(repeater)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        Return div
    End Function

    ''' <summary>
    ''' Content template for UpdatePanel3, holding the linked-patient div between whitespace
    ''' literals. Because the div lives inside the panel's template, it is re-rendered whenever that
    ''' panel updates on a partial postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control493(__ctrl As System.Web.UI.Control)
        Dim div As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
        div = __BuildControlDivLinkPatient()
        parser.AddParsedSubObject(div)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                "))
    End Sub

    ''' <summary>
    ''' The trigger finds its control by the ID "btlinked" and listens for that control's
    ''' ServerClick event. Renaming either the control or the event breaks the link between the
    ''' click and the UpdatePanel3 refresh.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control502() As System.Web.UI.AsyncPostBackTrigger
        Dim trigger As System.Web.UI.AsyncPostBackTrigger = New System.Web.UI.AsyncPostBackTrigger()
        trigger.ControlID = "btlinked"
        trigger.EventName = "ServerClick"
        Return trigger
    End Function

    ''' <summary>
    ''' Adds the single async trigger to the collection passed in, which is the Triggers collection
    ''' of UpdatePanel3.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control501(__ctrl As System.Web.UI.UpdatePanelTriggerCollection)
        Dim trigger As System.Web.UI.AsyncPostBackTrigger = __BuildControl__control502()
        __ctrl.Add(trigger)
    End Sub

    ''' <summary>
    ''' Assigns the UpdatePanel3 field, sets the content template and ID, then registers the
    ''' btlinked trigger. The trigger is added to panel.Triggers before the panel is returned and
    ''' placed into Divproced.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlUpdatePanel3() As System.Web.UI.UpdatePanel
        Dim panel As System.Web.UI.UpdatePanel = New System.Web.UI.UpdatePanel()
        UpdatePanel3 = panel
        panel.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control493))
        panel.ID = "UpdatePanel3"
        __BuildControl__control501(panel.Triggers)
        Return panel
    End Function

    ''' <summary>
    ''' Builds the Divproced popup. It is hidden by inline style, and overflow:auto makes long
    ''' content scroll inside it. Its children render in this order: an empty message div,
    ''' UpdatePanel2, a block of resource markup, UpdatePanel3 and trailing whitespace. The
    ''' Divproced field is set first so page code can reach the div.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDivproced() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim div As System.Web.UI.HtmlControls.HtmlGenericControl = New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        Divproced = div
        div.ID = "Divproced"
        CType(div, System.Web.UI.IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow Popup")
        CType(div, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none;overflow:auto;")
        Dim panel2 As System.Web.UI.UpdatePanel, panel3 As System.Web.UI.UpdatePanel
        Dim parser As System.Web.UI.IParserAccessor = div
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "            <div id=""divmessg"" class=""divNormalMessage"" style=""display: none"">" & vbCrLf & "            </div>" & vbCrLf & "            "))
        panel2 = __BuildControlUpdatePanel2()
        parser.AddParsedSubObject(panel2)
        ' This markup is read from the page's resource data by start position and length, not from
        ' an inline string; the True flag marks it as ASCII-only. It renders between the two
        ' update panels.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(28711, 1060, True))
        panel3 = __BuildControlUpdatePanel3()
        parser.AddParsedSubObject(panel3)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                       " & vbCrLf & "        "))
        Return div
    End Function

    ''' <summary>
    ''' Label for the patient number. No text is set here, so it renders empty unless its content is
    ''' set after the control tree is built.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control505() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim label As System.Web.UI.HtmlControls.HtmlGenericControl = New System.Web.UI.HtmlControls.HtmlGenericControl("label")
        label.TemplateControl = Me
        label.ID = "lblPtno"
        Return label
    End Function

    ''' <summary>
    ''' Label for the patient name, placed right after the "Patient Name :" text. Like lblPtno, it
    ''' gets no content from this builder.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control506() As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim label As System.Web.UI.HtmlControls.HtmlGenericControl = New System.Web.UI.HtmlControls.HtmlGenericControl("label")
        label.TemplateControl = Me
        label.ID = "lblPtname"
        Return label
    End Function

    ''' <summary>
    ''' Header checkbox that starts checked and carries the class prSelect. The item binding handler
    ''' gives that same class and a checked state to non-package rows, so the header and those rows
    ''' begin in agreement.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control507() As System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim checkBox As System.Web.UI.HtmlControls.HtmlInputCheckBox = New System.Web.UI.HtmlControls.HtmlInputCheckBox()
        checkBox.TemplateControl = Me
        CType(checkBox, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        checkBox.ID = "chkAllReq"
        CType(checkBox, System.Web.UI.IAttributeAccessor).SetAttribute("class", "prSelect")
        checkBox.Checked = True
        Return checkBox
    End Function

    ''' <summary>
    ''' Header template builder. Several literals end part-way through an element, so each label and
    ''' the checkbox must be added exactly between the literals that surround it. The children are
    ''' resource markup, the number label, text opening the "Patient Name :" heading, the name
    ''' label, more resource markup, the select-all checkbox, and text closing the row and thead.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control504(__ctrl As System.Web.UI.Control)
        Dim numberLabel As System.Web.UI.HtmlControls.HtmlGenericControl, nameLabel As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim checkBox As System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(29771, 418, True))
        numberLabel = __BuildControl__control505()
        parser.AddParsedSubObject(numberLabel)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                        </th>" & vbCrLf & "                                        <th style=""font-weight: bold;font-size:12px !important"" colspan=""4"">Patient Name : "))
        nameLabel = __BuildControl__control506()
        parser.AddParsedSubObject(nameLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(30189, 1157, True))
        checkBox = __BuildControl__control507()
        parser.AddParsedSubObject(checkBox)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("                                           " & vbCrLf & "                                        </th>" & vbCrLf & "                                    </tr>" & vbCrLf & "                                </thead>" & vbCrLf & "                        "))
    End Sub

    ''' <summary>
    ''' DataBoundLiteralControl(8, 7) holds 8 static and 7 bound strings and renders them
    ''' interleaved: static 0, bound 0, static 1, and so on to bound 6, then static 7. Each static
    ''' segment ends where a value goes; segment 0, for example, ends inside the Type span.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control512() As System.Web.UI.DataBoundLiteralControl
        Dim literal As System.Web.UI.DataBoundLiteralControl = New System.Web.UI.DataBoundLiteralControl(8, 7)
        literal.SetStaticString(0, vbCrLf & "                                    <div class=""lblToGivDate"" style=""float: left; width: 6%;"">" & vbCrLf & "                                        Type:     " & vbCrLf & "                                        <span style=""font-weight: bold; font-size: 11px;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(1, vbCrLf & "                                        </span>" & vbCrLf & "                                    </div>" & vbCrLf & "                                    <div class=""lblToGivDate"" style=""float: left; width: 10%;"">" & vbCrLf & "                                        Date:  " & vbCrLf & "                                        <span style=""font-weight: bold; font-size: 11px;"">   " & vbCrLf & "                                            ")
        literal.SetStaticString(2, vbCrLf & "                                        </span>" & vbCrLf & "                                    </div>" & vbCrLf & "                                    <div class=""lblToGivDate"" style=""float: left; width: 25%;"">" & vbCrLf & "                                        Ordered Date:     " & vbCrLf & "                                        <span style=""font-weight: bold; font-size: 11px;"">" & vbCrLf & "                                            ")
        literal.SetStaticString(3, "      " & vbCrLf & "                                        </span>                                  " & vbCrLf & "                                    </div>" & vbCrLf & "                                    <div style=""float: left; width: 34%;"">" & vbCrLf & "                                        Requested Doctor: " & vbCrLf & "                                        <span style=""font-weight: bold; font-size: 11px;"">" & vbCrLf & "                                            Dr. ")
        literal.SetStaticString(4, vbCrLf & "                                        </span>" & vbCrLf & "                                    </div>" & vbCrLf & "                                    <div class=""lblToGivDate"" style=""float: left; width: 25%;"">" & vbCrLf & "                                        Request From:" & vbCrLf & "                                        <span style=""font-weight: bold; font-size: 11px;"">   " & vbCrLf & "                                            ")
        ' Segment 5 ends inside style=' and segment 6 begins with the closing quote. Bound string
        ' 5 therefore becomes the whole inline style of the instruction div.
        literal.SetStaticString(5, vbCrLf & "                                        </span>" & vbCrLf & "                                    </div>" & vbCrLf & "                                    <br />                                    " & vbCrLf & "                                    <div style='")
        literal.SetStaticString(6, "'>" & vbCrLf & "                                        Instruction to cashier :" & vbCrLf & "                                        <span style=""font-style:italic"">")
        literal.SetStaticString(7, "</span>" & vbCrLf & "                                    </div>" & vbCrLf & "                                ")
        ' On each data-bind, the handler fills the seven bound strings from the current repeater
        ' row.
        AddHandler literal.DataBinding, AddressOf __DataBind__control512
        Return literal
    End Function

    ''' <summary>
    ''' Fills the request summary for one row, in this order: type, date, ordered date, the doctor
    ''' name after the fixed "Dr. " text, the request source, the instruction div style and the
    ''' instruction text. Each index here has to match the gap order of the static segments.
    ''' </summary>
    Public Sub __DataBind__control512(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim literal As System.Web.UI.DataBoundLiteralControl = CType(sender, System.Web.UI.DataBoundLiteralControl)
        container = CType(literal.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        literal.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Type"), System.Globalization.CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Prd_Date"), System.Globalization.CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(2, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Prd_Ordered_Date"), System.Globalization.CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("DOC_NAME"), System.Globalization.CultureInfo.CurrentCulture)))
        literal.SetDataBoundString(4, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Ouc_Desc"), System.Globalization.CultureInfo.CurrentCulture)))
        ' Slot 5 is not HTML-encoded because it is always one of two fixed style strings. When
        ' Prc_Drcomments is DBNull, the style is "Display:none" and the instruction div is hidden.
        ' With any other value, even an empty string, the div floats left at 35% width and shows
        ' the text.
        literal.SetDataBoundString(5, System.Convert.ToString(IIf(IsDBNull(container.DataItem("Prc_Drcomments")), "Display:none", "float: left; width: 35%;"), System.Globalization.CultureInfo.CurrentCulture))
        ' A DBNull comment converts to an empty string here, which matches the hidden div chosen
        ' in slot 5.
        literal.SetDataBoundString(6, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Prc_Drcomments"), System.Globalization.CultureInfo.CurrentCulture)))
    End Sub

    ''' <summary>
    ''' Table cell spanning five columns that wraps the request literal. The 15% width comes from
    ''' the inline style, while ColSpan is set as a property and renders as the colspan attribute.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control511() As System.Web.UI.HtmlControls.HtmlTableCell
        Dim cell As System.Web.UI.HtmlControls.HtmlTableCell = New System.Web.UI.HtmlControls.HtmlTableCell("td")
        CType(cell, System.Web.UI.IAttributeAccessor).SetAttribute("style", "width: 15%;")
        cell.ColSpan = 5
        Dim literal As System.Web.UI.DataBoundLiteralControl = __BuildControl__control512()
        Dim parser As System.Web.UI.IParserAccessor = cell
        parser.AddParsedSubObject(literal)
        Return cell
    End Function

    ''' <summary>
    ''' Per-row item checkbox. Its class and checked state are not fixed here; the DataBinding
    ''' handler sets both from the row.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control514() As System.Web.UI.HtmlControls.HtmlInputCheckBox
        Dim checkBox As System.Web.UI.HtmlControls.HtmlInputCheckBox = New System.Web.UI.HtmlControls.HtmlInputCheckBox()
        CType(checkBox, System.Web.UI.IAttributeAccessor).SetAttribute("type", "checkbox")
        checkBox.ID = "chkAllitem"
        CType(checkBox, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-right:5px")
        AddHandler checkBox.DataBinding, AddressOf __DataBinding__control514
        Return checkBox
    End Function

    ''' <summary>
    ''' Reads PK_CODE through late binding and compares it with "N". A row with "N" gets class
    ''' prSelect and is checked. Any other value, for example "P1", gets class Package and is
    ''' unchecked, so only non-package rows start selected.
    ''' </summary>
    Public Sub __DataBinding__control514(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim checkBox As System.Web.UI.HtmlControls.HtmlInputCheckBox = CType(sender, System.Web.UI.HtmlControls.HtmlInputCheckBox)
        container = CType(checkBox.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        CType(checkBox, System.Web.UI.IAttributeAccessor).SetAttribute("class", System.Convert.ToString(IIf(container.DataItem("PK_CODE") <> "N", "Package", "prSelect"), System.Globalization.CultureInfo.CurrentCulture))
        ' The checked state uses the same test as the class, so within a row the two always agree:
        ' prSelect goes with checked, and Package goes with unchecked.
        checkBox.Checked = CBool(IIf(container.DataItem("PK_CODE") <> "N", False, True))
    End Sub

    ''' <summary>
    ''' Hidden input carrying the row's PR_SLNO. The value is written during data binding, so it is
    ''' present in the markup and posted back with the form.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control515() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnPrSlno"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control515
        Return hidden
    End Function

    Public Sub __DataBinding__control515(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(hidden.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Convert.ToString yields an empty string for DBNull, so a row with no serial number posts
        ' an empty field.
        hidden.Value = System.Convert.ToString(container.DataItem("PR_SLNO"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input carrying the row's package code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control516() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnPkCode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control516
        Return hidden
    End Function

    Public Sub __DataBinding__control516(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(hidden.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The code is read under the name Pk_Code; it is the same package code whose "N" test
        ' decides the item checkbox's class and state.
        hidden.Value = System.Convert.ToString(container.DataItem("Pk_Code"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input carrying the package description from Pkc_Desc, so the form posts it alongside
    ''' the package code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control517() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnPkcname"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control517
        Return hidden
    End Function

    Public Sub __DataBinding__control517(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(hidden.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' A row with no description, that is DBNull, posts an empty value.
        hidden.Value = System.Convert.ToString(container.DataItem("Pkc_Desc"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input holding the ordered date, the same column shown in the "Ordered Date" span of
    ''' the row literal.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control518() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnOrderDate"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control518
        Return hidden
    End Function

    Public Sub __DataBinding__control518(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(hidden.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' The text uses the server's current culture, so a date value is written in that culture's
        ' pattern. Anything that parses this posted value has to expect the same pattern.
        hidden.Value = System.Convert.ToString(container.DataItem("Prd_Ordered_Date"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input holding the row date from Prd_Date, the value also shown in the "Date" span.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control519() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hidPrddate"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control519
        Return hidden
    End Function

    Public Sub __DataBinding__control519(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(hidden.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' Formatted with the current culture, like hdnOrderDate, so both date fields post in the
        ' same pattern.
        hidden.Value = System.Convert.ToString(container.DataItem("Prd_Date"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Hidden input carrying the row's US_CODE value.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control520() As System.Web.UI.HtmlControls.HtmlInputHidden
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = New System.Web.UI.HtmlControls.HtmlInputHidden()
        CType(hidden, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        hidden.ID = "hdnUserCode"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control520
        Return hidden
    End Function

    Public Sub __DataBinding__control520(sender As Object, e As System.EventArgs)
        Dim container As System.Web.UI.WebControls.RepeaterItem
        Dim hidden As System.Web.UI.HtmlControls.HtmlInputHidden = CType(sender, System.Web.UI.HtmlControls.HtmlInputHidden)
        container = CType(hidden.BindingContainer, System.Web.UI.WebControls.RepeaterItem)
        ' DBNull becomes an empty string, so this field is always present in the posted form, even
        ' with no value.
        hidden.Value = System.Convert.ToString(container.DataItem("US_CODE"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

End Class
End Namespace
