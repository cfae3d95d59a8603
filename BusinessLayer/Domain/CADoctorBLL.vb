Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Lists only doctors whose DOC_CASUALTY is 'Y', and reuses DoctorBLL.DoctorColumns, so its
    ''' rows carry the same aliases as the hospital doctor list.
    ''' </summary>
    Public Class CADoctorBLL
        ''' <summary>The casualty doctors (or one of them).</summary>
        Public Function GetDoctors(doCode As String) As DataTable
            ' A null or empty doCode passes the COALESCE test and lists every casualty doctor; a
            ' code narrows the list to that doctor, if flagged.
            Return SqlHelper.GetDataTable(DoctorBLL.DoctorColumns & " WHERE d.DOC_CASUALTY = 'Y' AND (COALESCE(@p0, '') = '' OR d.DO_CODE = @p0)" &
                " ORDER BY d.DOC_NAME", doCode)
        End Function
    End Class
End Namespace
