Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Only created by the page (FillPackageGrid); it calls no member.</summary>
    Public Class IPProcRequestBLL
    End Class
End Namespace
