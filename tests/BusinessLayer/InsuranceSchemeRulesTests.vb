Imports Cylaza.Mediware.CAS.Domain

''' <summary>Job 7's rules: the insurance list's TPA and the scheme found by code or name.</summary>
<Collection("Database")>
Public Class InsuranceSchemeRulesTests
    <Fact> Public Sub InsuranceListNamesEachInsurancesTpa()
        Dim list As DataTable = New PharmacyBLL().GetInsuranceList("MH000003", "MH01", "", "", "", "")
        Assert.Equal({"1", "3"}, list.Rows.Cast(Of DataRow).Select(Function(r) r("INS_SLNO").ToString()).ToArray())
        Assert.Equal({"Sample TPA Services", "SC02"}, {list.Rows(1)("TPA_NAME"), list.Rows(1)("SC_CODE")})
    End Sub

    <Fact> Public Sub SchemeByCodeOrNameOfTheHospital()
        Dim bill As New BillingBLL
        Assert.Equal("Basic Cover Scheme", bill.GetScheme("SC02", "MH01").Rows(0)("SCC_DESC"))
        Assert.Equal({"SC01", "CU02"}, {bill.GetScheme(" corporate HEALTH scheme ", "MH01").Rows(0)("SC_CODE"), bill.GetScheme("SC01", "MH01").Rows(0)("CU_CODE")})
        Assert.Equal(0, bill.GetScheme("Corporate", "MH01").Rows.Count)
        Assert.Equal(0, bill.GetScheme("SC01", "MH02").Rows.Count)
    End Sub
End Class
