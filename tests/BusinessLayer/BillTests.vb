Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

''' <summary>The branches of the limits that the page method tests do not take, and the saved bill.</summary>
<Collection("Database")>
Public Class BillTests
    Private ReadOnly bill As New BillingBLL

    ''' <summary>
    ''' These limit checks run against admissions and customers in the sample data. The last
    ''' argument is the amount the bill already had, which is left out of the total.
    ''' </summary>
    <Fact> Public Sub LimitsLeaveOutWhatASavedBillHadAndAnAdmissionWithoutALimit()
        Dim ip As New IPAdmissionBLL
        Assert.Equal("0", ip.CheckCashLimit(2500, "B", "IP000001", "MH01", 600)) ' the bill's earlier cash is not counted twice
        Assert.Equal("0", ip.CheckCashLimit(9000, "B", "IP000002", "MH01", 0))   ' no limit
        Assert.Equal("", New OPBillBLL().PatientCreditLimitChecking("MH000001", "CU03", Date.Today, 5500, 1000)) ' nor its earlier credit
    End Sub

    <Fact> Public Sub SavedBillWithItsLines()
        ' Bill serial 1 comes from the sample data. It is a cash bill dated yesterday with two
        ' lines, and its date is returned as dd/MM/yyyy text.
        Dim dt As DataTable = bill.BL_BilledDetails("1", "N")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal({"LB/000001", Date.Today.AddDays(-1).ToString("dd/MM/yyyy"), "C", "Ravi Menon", "Rahul Sharma"},
                     {dt.Rows(0)("BM_NO"), dt.Rows(0)("BMD_DATE"), dt.Rows(0)("BMC_CACR"), dt.Rows(0)("refDOC_NAME"), dt.Rows(0)("PTC_NAME")})
        Assert.Equal({"CBC", "Laboratory", "300"}, {dt.Rows(0)("Alias"), dt.Rows(0)("Category"), dt.Rows(0)("NetAmt").ToString()})
        Assert.Equal({"GST 5%", "20", "2"}, {dt.Rows(1)("Tax"), dt.Rows(1)("Taxamt").ToString(), dt.Rows(1)("Bdn_Totcess").ToString()})
        Dim card As DataRow = bill.BL_BilledDetails("2", "N").Rows(0)
        Assert.Equal({"State Bank", "Y", "PK01"}, {card("BMC_NAME"), card("PK"), card("Pkcode")})
        ' Bill 1 is a plain bill, so it has no card name and no package ("N"). Bill 2 has both.
        Assert.Equal({DBNull.Value, "N"}, {dt.Rows(0)("BMC_NAME"), dt.Rows(0)("PK")})
        ' There is no day-close row for CN01, so the result is empty.
        Assert.Equal("", bill.GetOPDayclose("1", "CN01", "OU01", "U001", Date.Today, "B"))
        SqlHelper.ExecuteNonQuery("INSERT INTO BL_DAYCLOSE (MH_CODE, OU_CODE, CN_CODE, US_CODE, DCD_DATE, DCC_TYPE) VALUES ('MH01', 'OU02', 'CN02', 'U001', date('now'), 'B')")
        ' The test expects "Y" even though the date passed is yesterday and the inserted row is
        ' dated today.
        Assert.Equal("Y", bill.GetOPDayclose("1", "CN02", "OU02", "U001", Date.Today.AddDays(-1), "B"))
        ' This is the payment mode of the patient's last sample bill, which is cash.
        Dim last As DataRow = New PharmacyBLL().GetPaymentModeForPatient("MH000001", "", "OP", "PT01", "LB").Rows(0)
        Assert.Equal("C", last("Paytype"))
    End Sub
End Class
