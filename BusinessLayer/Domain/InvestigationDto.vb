Namespace Cylaza.Mediware.CAS.Domain
    Public Class InvestigationDto
        ''' <summary>
        ''' A plain holder; both values stay Nothing until a caller sets them.
        ''' </summary>
        Public Property PRSlno As String
        Public Property ProcedureCode As String
    End Class
End Namespace
