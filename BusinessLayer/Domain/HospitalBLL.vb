Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class HospitalBLL
        ''' <summary>The hospitals that meet the criteria.</summary>
        Public Function Retrieve(crit As Criteria) As List(Of HospitalDto)
            ' Keeps only MHN_DECIMAL from each hospital row; no rows give an empty list, and a
            ' null value makes CInt throw.
            Return (From r As DataRow In New MultiHospitalBLL().RetrieveAsDt(crit).Rows
                    Select New HospitalDto With {.HospitalDecimal = CInt(r("MHN_DECIMAL"))}).ToList()
        End Function
    End Class
End Namespace
