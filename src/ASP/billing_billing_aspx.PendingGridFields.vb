' Defines columns, cell styles and pager settings for a paged data grid whose rows show priority,
' a row number, a date, a type, a patient id, a patient photo with name, and a doctor name. Each
' column function creates a BoundField or TemplateField and hands its HeaderStyle and ItemStyle to
' small style methods. Template columns get a build method that adds child controls to each row
' cell, and each child fills itself from the current row in its DataBinding handler. Only the Type
' column also supplies an extract method, which reads the bound values back out of a row cell by
' control ID.
Imports System.Web.Services
Imports Cylaza.Mediware.CAS.Core
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Environment
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer
Imports System.Threading.Thread
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Math
Imports System.Globalization
Imports System.Collections.Specialized

Namespace ASP
Partial Class billing_billing_aspx
    Inherits BL_Billing

    ''' <summary>
    ''' Configures the grid's pager: NumericFirstLast shows numbered page links plus First and Last
    ''' links, and the text properties give the captions used for those links.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control438(ByVal __ctrl As PagerSettings)
        __ctrl.Mode = PagerButtons.NumericFirstLast
        __ctrl.FirstPageText = "First"
        __ctrl.NextPageText = "Next"
        __ctrl.PreviousPageText = "Prev."
        __ctrl.LastPageText = "Last"
    End Sub

    ''' <summary>
    ''' Gives the pager row the "pgr" CSS class, so its look comes from the stylesheet rather than
    ''' inline style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control439(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "pgr"
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control442(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(10.0R, UnitType.Pixel)
    End Sub

    ''' <summary>
    ''' Priority column: binds PRC_PRIORITY with no header text, so its header cell stays blank; its
    ''' item cells are left-aligned and 10 pixels wide.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control441() As BoundField
        Dim field As New BoundField()
        field.DataField = "PRC_PRIORITY"
        __BuildControl__control442(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' The (2, 1) sizes mean two static strings and one data-bound slot, rendered as static 0,
    ''' bound 0, static 1, so the row number sits between the two whitespace runs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control445() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(2, 1)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                            ")
        literal.SetStaticString(1, vbCrLf & "                                        ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control445
        Return literal
    End Function

    ''' <summary>
    ''' DataItemIndex counts from zero over the underlying data, so adding 1 gives a one-based
    ''' serial; the first data item shows "1", and the eleventh item shows "11" even on a later
    ''' page.
    ''' </summary>
    Public Sub __DataBind__control445(ByVal sender As Object, ByVal e As EventArgs)
        Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
        Dim container As IDataItemContainer = DirectCast(literal.BindingContainer, IDataItemContainer)
        literal.SetDataBoundString(0, Convert.ToString(container.DataItemIndex + 1, CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Item template body for the Sl# column: each row cell receives exactly one literal, whose
    ''' text is set when the row data-binds.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control444(ByVal __ctrl As Control)
        Dim literal As DataBoundLiteralControl = __BuildControl__control445()
        Dim accessor As IParserAccessor = __ctrl
        accessor.AddParsedSubObject(literal)
    End Sub

    ''' <summary>
    ''' Header style for the Sl# column; the same values are applied to its item cells by
    ''' __BuildControl__control447, so header and cells line up.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control446(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(10.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control447(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(10.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Sl# column: passes Nothing as the extract method, so this template yields no values when row
    ''' values are extracted.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control443() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control444), Nothing)
        field.HeaderText = "Sl#"
        __BuildControl__control446(field.HeaderStyle)
        __BuildControl__control447(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Header style for the Date column, 15 pixels wide instead of the 10 used by the Sl# and Type
    ''' columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control449(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(15.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control450(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(15.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Date column bound to PRD_DATE; the alignment set here is set again to the same value by the
    ''' style methods called below.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control448() As BoundField
        Dim field As New BoundField()
        field.DataField = "PRD_DATE"
        field.HeaderText = "Date"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        ' Renders day, month and four-digit year, each part zero-padded and separated by slashes,
        ' so the day comes before the month.
        field.DataFormatString = "{0:dd/MM/yyyy}"
        __BuildControl__control449(field.HeaderStyle)
        __BuildControl__control450(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Type label; its ID "Label1" is the key __ExtractValues__control452 uses to find it again
    ''' inside a row cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control453() As Label
        Dim lbl As New Label()
        lbl.TemplateControl = Me
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "Label1"
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control453
        Return lbl
    End Function

    Public Sub __DataBinding__control453(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        Dim container As IDataItemContainer = DirectCast(lbl.BindingContainer, IDataItemContainer)
        ' Eval runs only when the current bound item is not Nothing; otherwise Text keeps whatever
        ' value the label already had.
        If Me.Page.GetDataItem() IsNot Nothing Then
            lbl.Text = Convert.ToString(Me.Eval("ptc_type"), CultureInfo.CurrentCulture)
        End If
    End Sub

    ''' <summary>
    ''' Serial-number label: Visible = False keeps it out of the rendered HTML, but it stays in the
    ''' row's control tree, so FindControl("lblprsl") can still reach it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control454() As Label
        Dim lbl As New Label()
        lbl.TemplateControl = Me
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblprsl"
        lbl.Visible = False
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control454
        Return lbl
    End Function

    Public Sub __DataBinding__control454(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        Dim container As IDataItemContainer = DirectCast(lbl.BindingContainer, IDataItemContainer)
        ' Same null guard as the type label; the column name is read exactly as "pR_SLNO".
        If Me.Page.GetDataItem() IsNot Nothing Then
            lbl.Text = Convert.ToString(Me.Eval("pR_SLNO"), CultureInfo.CurrentCulture)
        End If
    End Sub

    ''' <summary>
    ''' Hidden field that carries PAC_REJECT into the page; its value is sent back with the form and
    ''' read again through FindControl("hfPacMark").
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control455() As HiddenField
        Dim hidden As New HiddenField()
        hidden.TemplateControl = Me
        hidden.ID = "hfPacMark"
        AddHandler hidden.DataBinding, AddressOf __DataBinding__control455
        Return hidden
    End Function

    Public Sub __DataBinding__control455(ByVal sender As Object, ByVal e As EventArgs)
        Dim hidden As HiddenField = DirectCast(sender, HiddenField)
        Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
        If Me.Page.GetDataItem() IsNot Nothing Then
            hidden.Value = Convert.ToString(Me.Eval("PAC_REJECT"), CultureInfo.CurrentCulture)
        End If
    End Sub

    ''' <summary>
    ''' Builds each Type cell: label, hidden serial label and hidden field, separated by whitespace
    ''' literals. The order here is the render order within the cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control452(ByVal __ctrl As Control)
        Dim typeLabel As Label
        Dim slnoLabel As Label
        Dim pacMarkField As HiddenField
        Dim accessor As IParserAccessor = __ctrl
        accessor.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        typeLabel = __BuildControl__control453()
        accessor.AddParsedSubObject(typeLabel)
        accessor.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        slnoLabel = __BuildControl__control454()
        accessor.AddParsedSubObject(slnoLabel)
        accessor.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
        pacMarkField = __BuildControl__control455()
        accessor.AddParsedSubObject(pacMarkField)
        accessor.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    ''' <summary>
    ''' Reads back the Type cell's values by control ID into an ordered dictionary keyed by the same
    ''' field names used when binding. Any control that is not found leaves its key out instead of
    ''' adding an empty entry.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Function __ExtractValues__control452(ByVal __container As Control) As IOrderedDictionary
        Dim typeLabel As Label = DirectCast(__container.FindControl("Label1"), Label)
        Dim slnoLabel As Label = DirectCast(__container.FindControl("lblprsl"), Label)
        Dim pacMarkField As HiddenField = DirectCast(__container.FindControl("hfPacMark"), HiddenField)
        Dim values As New OrderedDictionary()
        If typeLabel IsNot Nothing Then
            values("ptc_type") = typeLabel.Text
        End If
        If slnoLabel IsNot Nothing Then
            values("pR_SLNO") = slnoLabel.Text
        End If
        If pacMarkField IsNot Nothing Then
            values("PAC_REJECT") = pacMarkField.Value
        End If
        Return values
    End Function

    ''' <summary>
    ''' Header style for the Type column; it has the same values as the item style set by
    ''' __BuildControl__control457.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control456(ByVal __ctrl As TableItemStyle)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(10.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control457(ByVal __ctrl As TableItemStyle)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(10.0R, UnitType.Pixel)
    End Sub

    ''' <summary>
    ''' Type column: the only template here that passes an extract method, which makes ptc_type,
    ''' pR_SLNO and PAC_REJECT recoverable from a row.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control451() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control452), New ExtractTemplateValuesMethod(AddressOf __ExtractValues__control452))
        field.HeaderText = "Type"
        __BuildControl__control456(field.HeaderStyle)
        __BuildControl__control457(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control459(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(15.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control460(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(15.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Patient Id column bound to PT_NO; the same field also feeds the data-ptno attribute in the
    ''' Patient Name column.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control458() As BoundField
        Dim field As New BoundField()
        field.DataField = "PT_NO"
        field.HeaderText = "Patient Id"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control459(field.HeaderStyle)
        __BuildControl__control460(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' The (3, 2) sizes interleave as static 0, bound 0, static 1, bound 1, static 2, producing an
    ''' img tag whose src is bound 0 and whose data-ptno is bound 1.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control463() As DataBoundLiteralControl
        Dim literal As New DataBoundLiteralControl(3, 2)
        literal.TemplateControl = Me
        literal.SetStaticString(0, vbCrLf & "                                            <img id=""imgPatient"" class=""PLink"" style=""width: 20px;"" src='")
        literal.SetStaticString(1, "'" & vbCrLf & "                                                data-ptno='")
        literal.SetStaticString(2, "' />" & vbCrLf & "                                            ")
        AddHandler literal.DataBinding, AddressOf __DataBind__control463
        Return literal
    End Function

    Public Sub __DataBind__control463(ByVal sender As Object, ByVal e As EventArgs)
        Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
        Dim container As IDataItemContainer = DirectCast(literal.BindingContainer, IDataItemContainer)
        ' An empty PtPhoto (a DBNull also becomes "" through ToString) selects the nophoto image;
        ' otherwise Photo and PtPhoto are joined. IIf evaluates both branches, so Eval("Photo") is
        ' called even when the placeholder is chosen.
        literal.SetDataBoundString(0, Convert.ToString(IIf(Me.Eval("PtPhoto").ToString() = "", "../Img/nophoto.png", Me.Eval("Photo") & Me.Eval("PtPhoto")), CultureInfo.CurrentCulture))
        literal.SetDataBoundString(1, Convert.ToString(Me.Eval("PT_NO"), CultureInfo.CurrentCulture))
    End Sub

    ''' <summary>
    ''' Name label; the spnPatientName class is set on the span itself, while PInfoTd is set on the
    ''' enclosing cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control464() As Label
        Dim lbl As New Label()
        lbl.TemplateControl = Me
        lbl.ApplyStyleSheetSkin(Me)
        lbl.ID = "lblPatientName"
        lbl.CssClass = "spnPatientName"
        AddHandler lbl.DataBinding, AddressOf __DataBinding__control464
        Return lbl
    End Function

    Public Sub __DataBinding__control464(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        Dim container As IDataItemContainer = DirectCast(lbl.BindingContainer, IDataItemContainer)
        ' Strips every dot from SAC_ALIAS and then appends ". " and the name, so an alias of "Mr."
        ' becomes "Mr. " followed by PTC_PTNAME. An empty alias leaves the text starting with ".
        ' ".
        lbl.Text = Convert.ToString(Me.Eval("SAC_ALIAS").ToString().Replace(".", "") & ". " & Me.Eval("PTC_PTNAME"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' The photo literal is added before the name label, so the image renders to the left of the
    ''' name in the same cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control462(ByVal __ctrl As Control)
        Dim literal As DataBoundLiteralControl = __BuildControl__control463()
        Dim nameLabel As Label
        Dim accessor As IParserAccessor = __ctrl
        accessor.AddParsedSubObject(literal)
        nameLabel = __BuildControl__control464()
        accessor.AddParsedSubObject(nameLabel)
        accessor.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
    End Sub

    ''' <summary>
    ''' Header for Patient Name is 30 pixels wide, while its item cells set 25 pixels.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control465(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(30.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Item style for Patient Name cells: adds the PInfoTd class, which the header style does not
    ''' have.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control466(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.CssClass = "PInfoTd"
        __ctrl.Width = New Unit(25.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Patient Name column: passes Nothing as the extract method, so the photo and name are
    ''' display-only and cannot be read back as values.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control461() As TemplateField
        Dim field As New TemplateField()
        field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control462), Nothing)
        field.HeaderText = "Patient Name"
        __BuildControl__control465(field.HeaderStyle)
        __BuildControl__control466(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Header style for the Doctor Name column, 20 pixels wide; its item cells use the same values.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control468(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(20.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control469(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
        __ctrl.Width = New Unit(20.0R, UnitType.Pixel)
        __ctrl.Font.Names = New String() {"Arial"}
        __ctrl.Height = New Unit(2.8299999237060547R, UnitType.Ex)
        __ctrl.Font.Size = New FontUnit(New Unit(11.0R, UnitType.Pixel))
    End Sub

    ''' <summary>
    ''' Doctor Name column: shows DOC_NAME as plain bound text, with its header and item cells
    ''' left-aligned.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control467() As BoundField
        Dim field As New BoundField()
        field.DataField = "DOC_NAME"
        field.HeaderText = "Doctor Name"
        field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
        field.ItemStyle.HorizontalAlign = HorizontalAlign.Left
        __BuildControl__control468(field.HeaderStyle)
        __BuildControl__control469(field.ItemStyle)
        Return field
    End Function

End Class
End Namespace
