Namespace Cylaza.Mediware.CAS.Domain
    Public Class HospitalDto
        ''' <summary>
        ''' Set from MHN_DECIMAL by HospitalBLL.Retrieve; 0 until assigned.
        ''' </summary>
        Public Property HospitalDecimal As Integer
    End Class
End Namespace
