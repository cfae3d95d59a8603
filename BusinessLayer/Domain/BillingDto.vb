Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Only created by the page (Loadpatient and LoadProcedureList); it calls no member.</summary>
    Public Class BillingDto
    End Class
End Namespace
