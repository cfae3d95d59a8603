Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Conditions field-operator-value, all of which must hold (the joiner is not read). Fields and
    ''' operators come from code; values become parameters.
    ''' </summary>
    Public Class Criteria
        Private ReadOnly _items As New List(Of Object())

        Public Sub Add(field As String, op As String, value As Object, joiner As String)
            _items.Add(New Object() {field, op, value})
        End Sub

        Public Sub Clear()
            _items.Clear()
        End Sub

        ''' <summary>" WHERE ..." with @p0.. for the values (added to args), or "" without conditions.</summary>
        Friend Function ToWhere(args As List(Of Object)) As String
            Dim conditions As New List(Of String)
            For Each it() As Object In _items
                conditions.Add(it(0) & " " & it(1) & " @p" & args.Count)
                args.Add(it(2))
            Next
            Return If(conditions.Count = 0, "", " WHERE " & String.Join(" AND ", conditions))
        End Function
    End Class
End Namespace
