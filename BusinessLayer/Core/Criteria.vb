Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Conditions field-operator-value, each joined to the next by its joiner (AND/OR; blank is
    ''' AND). Fields and operators come from code; values become parameters.
    ''' </summary>
    Public Class Criteria
        Private ReadOnly _items As New List(Of Object())

        Public Sub Add(field As String, op As String, value As Object, joiner As String)
            If Not New String() {"=", "<>", "<", ">", "<=", ">=", "LIKE"}.Contains(op.Trim().ToUpperInvariant()) Then Throw New ArgumentException("Operator " & op)
            _items.Add(New Object() {field, op.Trim(), value, If(joiner, "").Trim()})
        End Sub

        Public Sub Clear()
            _items.Clear()
        End Sub

        ''' <summary>" WHERE ..." with @p0.. for the values (added to args), or "" without conditions.</summary>
        Friend Function ToWhere(args As List(Of Object)) As String
            Dim sql As New System.Text.StringBuilder()
            For i As Integer = 0 To _items.Count - 1
                Dim it() As Object = _items(i)
                sql.AppendFormat(" {0} {1} @p{2}", it(0), it(1), args.Count)
                args.Add(it(2))
                If i < _items.Count - 1 Then sql.Append(If(CStr(it(3)).ToUpperInvariant() = "OR", " OR", " AND"))
            Next
            Return If(sql.Length = 0, "", " WHERE" & sql.ToString())
        End Function
    End Class
End Namespace
