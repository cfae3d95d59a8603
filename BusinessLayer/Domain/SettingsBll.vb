Namespace Cylaza.Mediware.CAS.Domain
    Public Class SettingsBll
        ''' <summary>The financial year (April to March) of the date, e.g. "2026-2027".</summary>
        Public Shared Function GetFinancialYear(onDate As Date) As String
            Dim first As Integer = If(onDate.Month >= 4, onDate.Year, onDate.Year - 1)
            Return first & "-" & (first + 1)
        End Function
    End Class
End Namespace
