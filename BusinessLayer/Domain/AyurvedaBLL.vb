Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Only created by the page (BindPackageDoctor); it calls no member.</summary>
    Public Class AyurvedaBLL
    End Class
End Namespace
