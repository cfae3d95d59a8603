Imports Cylaza.Mediware.CAS.Core
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class MultiHospitalBLL
        ''' <summary>The hospital rows (all parameters) that meet the criteria.</summary>
        Public Function RetrieveAsDt(crit As Criteria) As DataTable
            Dim args As New List(Of Object)
            ' ToWhere gets the empty list and returns the clause; whatever it adds to args becomes
            ' the positional parameters below.
            Dim where As String = crit.ToWhere(args)
            ' The clause goes straight after the table name and before ORDER BY MH_CODE.
            Return SqlHelper.GetDataTable("SELECT * FROM MH_HOSPITAL" & where & " ORDER BY MH_CODE", args.ToArray())
        End Function
    End Class
End Namespace
