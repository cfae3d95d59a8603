Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    Public Class PatientBLL
        ''' <summary>
        ''' The patient number as registered: trimmed and upper case; digits alone, or the
        ''' hospital's prefix and digits, become the prefix and the digits zero-padded to the
        ''' hospital's length (7 gives MH000007).
        ''' </summary>
        Public Function PatientNumberConvert(ptNo As String) As String
            Dim no As String = If(ptNo, "").Trim().ToUpperInvariant()
            Dim dt As DataTable = SqlHelper.GetDataTable("SELECT MHC_PTNOPREFIX, MHN_PTNOLENGTH FROM MH_HOSPITAL LIMIT 1")
            If dt.Rows.Count = 0 Then Return no
            Dim prefix As String = dt.Rows(0)("MHC_PTNOPREFIX").ToString().ToUpperInvariant()
            Dim digits As String = If(no.StartsWith(prefix), no.Substring(prefix.Length), no)
            If digits = "" OrElse Not digits.All(AddressOf Char.IsDigit) Then Return no
            Return prefix & digits.PadLeft(CInt(dt.Rows(0)("MHN_PTNOLENGTH")), "0"c)
        End Function
    End Class
End Namespace
