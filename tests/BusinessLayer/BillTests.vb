Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

''' <summary>Limits, holds, the saved bill, customers, hospital settings and helpers.</summary>
<Collection("Database")>
Public Class BillTests
    Private ReadOnly bill As New BillingBLL

    <Fact> Public Sub CashLimitOfTheAdmission()
        Dim ip As New IPAdmissionBLL
        Assert.Equal("0", ip.CheckCashLimit(0, "A", "IP000001", "MH01", 0))
        Assert.Equal("0", ip.CheckCashLimit(2000, "B", "IP000001", "MH01", 0))
        Assert.Contains("2000.00", ip.CheckCashLimit(2500, "B", "IP000001", "MH01", 0))
        Assert.Equal("0", ip.CheckCashLimit(2500, "B", "IP000001", "MH01", 600)) ' the bill's earlier cash is not counted twice
        Assert.Equal("0", ip.CheckCashLimit(9000, "B", "IP000002", "MH01", 0))   ' no limit
    End Sub

    <Fact> Public Sub CreditLimitOfTheCustomer()
        Dim op As New OPBillBLL
        Assert.Equal("", op.PatientCreditLimitChecking("MH000001", "CU03", Date.Today, 5000, 0))
        Assert.Contains("City Corporate Ltd", op.PatientCreditLimitChecking("MH000001", "CU03", Date.Today, 6000, 0))
        Assert.Equal("", op.PatientCreditLimitChecking("MH000001", "CU03", Date.Today, 5500, 1000))
        Dim staff As DataRow = op.GetStaffcreditcustomer().Rows(0)
        Assert.Equal({"Y", "CU01", "Staff Credit"}, {staff("OPC_PAYROLL"), staff("OPC_STAFFCRCOCODE"), staff("CUC_NAME")})
    End Sub

    <Fact> Public Sub HoldDeletion()
        SqlHelper.ExecuteNonQuery("INSERT INTO BL_HOLD (HOLD_SLNO, PT_NO) VALUES (50, 'MH000004'); INSERT INTO BL_HOLDDETL (HOLD_SLNO, PD_CODE) VALUES (50, 'PD001')")
        Assert.False(bill.DeleteHoldBillDetails("50", "MH000001")) ' another patient's hold
        Assert.True(bill.DeleteHoldBillDetails("50", "MH000004"))
        Assert.Equal(0L, SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM BL_HOLDDETL WHERE HOLD_SLNO = 50"))
        Assert.False(bill.DeleteHoldBillDetails("50", "MH000004"))
    End Sub

    <Fact> Public Sub SavedBillWithItsLines()
        Dim dt As DataTable = bill.BL_BilledDetails("1", "N")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal({"LB/000001", Date.Today.AddDays(-1).ToString("dd/MM/yyyy"), "C", "Ravi Menon", "Rahul Sharma"},
                     {dt.Rows(0)("BM_NO"), dt.Rows(0)("BMD_DATE"), dt.Rows(0)("BMC_CACR"), dt.Rows(0)("refDOC_NAME"), dt.Rows(0)("PTC_NAME")})
        Assert.Equal({"CBC", "Laboratory", "300"}, {dt.Rows(0)("Alias"), dt.Rows(0)("Category"), dt.Rows(0)("NetAmt").ToString()})
        Assert.Equal({"GST 5%", "20", "2"}, {dt.Rows(1)("Tax"), dt.Rows(1)("Taxamt").ToString(), dt.Rows(1)("Bdn_Totcess").ToString()})
        Dim card As DataRow = bill.BL_BilledDetails("2", "N").Rows(0)
        Assert.Equal({"State Bank", "Y", "PK01"}, {card("BMC_NAME"), card("PK"), card("Pkcode")})
        Assert.Equal({DBNull.Value, "N"}, {dt.Rows(0)("BMC_NAME"), dt.Rows(0)("PK")})
        Assert.Equal("", bill.GetOPDayclose("1", "CN01", "OU01", "U001", Date.Today, "B"))
        SqlHelper.ExecuteNonQuery("INSERT INTO BL_DAYCLOSE (MH_CODE, OU_CODE, CN_CODE, US_CODE, DCD_DATE, DCC_TYPE) VALUES ('MH01', 'OU02', 'CN02', 'U001', date('now'), 'B')")
        Assert.Equal("Y", bill.GetOPDayclose("1", "CN02", "OU02", "U001", Date.Today.AddDays(-1), "B"))
        Dim last As DataRow = New PharmacyBLL().GetPaymentModeForPatient("MH000001", "", "OP", "PT01", "LB").Rows(0)
        Assert.Equal("C", last("Paytype"))
    End Sub

    <Fact> Public Sub CustomerInsurance()
        Dim ins As DataRow = bill.GetInsuredCustomer("CU02").Rows(0)
        Assert.Equal({"Y", "SC01", "Corporate Health Scheme", "RH01", "Lakeside Clinic"}, {ins("CUC_INSURANCE"), ins("SC_CODE"), ins("SCC_DESC"), ins("RH_CODE"), ins("RHC_DESC")})
        Assert.Equal("N", bill.GetInsuredCustomer("CU03").Rows(0)("CUC_INSURANCE"))
    End Sub

    <Fact> Public Sub HospitalSettingsAndFinancialYear()
        Dim crit As New Criteria()
        Assert.Equal(2, New HospitalBLL().Retrieve(crit)(0).HospitalDecimal)
        crit.Add("MH_Code", "=", "MH01", " ")
        Assert.Equal("Y", New MultiHospitalBLL().RetrieveAsDt(crit).Rows(0)("MHC_GST"))
        crit.Clear()
        crit.Add("MH_Code", "=", "MH02", "OR")
        crit.Add("MHC_NAME", "LIKE", "Sample%", "")
        Assert.Equal(1, New MultiHospitalBLL().RetrieveAsDt(crit).Rows.Count)
        Assert.Equal("Y", bill.GetAssameBillType("MH01").Rows(0)("MHC_OPCREDITCOLL"))
        Assert.Equal("General", bill.GetPackageApprovalStatus().Rows(0)("PTC_DESC"))
        Assert.Equal("CN01", bill.GetNursparamDetails("NS01").Rows(0)("CN_LABCODE"))
        Assert.Equal("2026-2027", SettingsBll.GetFinancialYear(#4/1/2026#))
        Assert.Equal("2025-2026", SettingsBll.GetFinancialYear(#3/31/2026#))
    End Sub

    <Fact> Public Sub DoctorLists()
        Assert.Equal({"D001", "D004"}, New DoctorBLL().GetDatatable("", "MH01", "SP01", "").Rows.Cast(Of DataRow)().Select(Function(r) r("DoCode").ToString()).OrderBy(Function(c) c).ToArray())
        Dim ca As DataTable = New CADoctorBLL().GetDoctors("")
        Assert.Equal({"D003", "Emergency"}, {ca.Rows(0)("DoCode"), ca.Rows(0)("DOCSPECIALITY")})
        Assert.Equal(1, ca.Rows.Count)
    End Sub

    <Fact> Public Sub DateTextConversion()
        Dim g As New GenFunction, d As Date = #1/1/2000#
        g.ConvertToDate("15/03/2020", d, "dd/MM/yyyy")
        Assert.Equal(#3/15/2020#, d)
        g.ConvertToDate("no date", d, "dd/MM/yyyy")
        Assert.Equal(#3/15/2020#, d)
        Assert.Equal("01/04/2015", g.GetDateString(#4/1/2015#, "dd/MM/yyyy"))
        Assert.Equal("", g.GetDateString(DBNull.Value, "dd/MM/yyyy"))
    End Sub
End Class
