Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class DoctorBLL
        ''' <summary>
        ''' Friend so that CADoctorBLL can append its own WHERE; the LEFT JOINs keep a doctor with
        ''' no speciality or user, leaving those columns null.
        ''' </summary>
        Friend Const DoctorColumns As String =
            "SELECT d.DO_CODE AS DoCode, d.DOC_NAME AS DocName, d.DOC_SHORTNAME AS DocShortName, d.SP_CODE AS SpCode, s.SP_SHORTNAME," &
            " s.SPC_DESC AS DOCSPECIALITY, u.USC_NAME AS USERNAME, u.US_CODE AS USERSHORTNAME FROM DO_DOCTOR d" &
            " LEFT JOIN SP_SPECIALITY s ON s.SP_CODE = d.SP_CODE LEFT JOIN US_USER u ON u.US_CODE = d.US_CODE"

        ''' <summary>The hospital's doctors, narrowed by code, speciality and name when given.</summary>
        Public Function GetDatatable(doCode As String, mhCode As String, spCode As String, name As String) As DataTable
            ' Values bind by position: doCode @p0, mhCode @p1, spCode @p2, name @p3. Empty codes
            ' drop their filters, and a null name makes the pattern '%%', which matches any
            ' non-null name.
            Return SqlHelper.GetDataTable(DoctorColumns & " WHERE d.MH_CODE = @p1 AND (COALESCE(@p0, '') = '' OR d.DO_CODE = @p0)" &
                " AND (COALESCE(@p2, '') = '' OR d.SP_CODE = @p2) AND d.DOC_NAME LIKE '%' || COALESCE(@p3, '') || '%' ORDER BY d.DOC_NAME",
                doCode, mhCode, spCode, name)
        End Function
    End Class
End Namespace
