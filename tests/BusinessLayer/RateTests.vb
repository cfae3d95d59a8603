Imports Cylaza.Mediware.CAS.Domain

''' <summary>Rates by scheme and room category, co-payment lookups, pending requests and repeats.</summary>
<Collection("Database")>
Public Class RateTests
    ''' <summary>
    ''' The test class reads only through this one object, and a new one is made for each fact.
    ''' </summary>
    Private ReadOnly bill As New BillingBLL

    ''' <summary>
    ''' The fourth argument chooses the IP rate for the room category. With it empty, SC01's OP rate
    ''' of 300 applies; with "Y" and RC02, the rate is 450.
    ''' </summary>
    <Fact> Public Sub ProcedureRateBySchemeAndRoomCategory()
        Dim op As DataRow = bill.GetProcedureDetails("PD001", "MH01", "SC01", "", "RC02").Rows(0)
        Assert.Equal({"Y", "300", "CBC (scheme)"}, {op("Sc_Status"), op("Pdn_Rate").ToString(), op("Scheme_Desc")})
        Assert.Equal("450", bill.GetProcedureDetails("PD001", "MH01", "SC01", "Y", "RC02").Rows(0)("Pdn_Rate").ToString())
        ' With no scheme and a room category that has no IP rate, the procedure keeps its 300
        ' rate.
        Assert.Equal("300", bill.GetProcedureDetails("PD001", "MH01", "", "Y", "RC09").Rows(0)("Pdn_Rate").ToString()) ' no IP rate
        ' SC01 does not cover PD003, so Sc_Status is "N" and the plain procedure name is shown in
        ' place of a scheme description.
        Dim plain As DataRow = bill.GetProcedureDetails("PD003", "MH01", "SC01", "", "").Rows(0)
        Assert.Equal({"N", "Chest X-Ray"}, {plain("Sc_Status"), plain("Scheme_Desc")})
        ' The IP rate table gives 450 for RC02, the same figure the "Y" lookup above returns.
        Dim ip As DataRow = bill.GetIPProcRate("RC02", "PD001", "MH01").Rows(0)
        Assert.Equal({450.0, 50.0}, {ip("PDN_AMOUNT"), ip("PDN_DISCAMOUNT")})
        ' "I" asks for the inpatient terms of the scheme: approval required, the approver, and the
        ' discount category with its percentages and IP rate.
        Dim sc As DataRow = bill.GetCopayWithScheme("SC01", "I", "RC02", "PD002", "MH01", "").Rows(0)
        Assert.Equal({"Y", "Medical Director", "Scheme Discount"}, {sc("SC_APPROVALREQ"), sc("DAC_DESC"), sc("DCC_DESC")})
        Assert.Equal({5.0, 10.0, 620.0}, {sc("SCN_DISCOUNTPER"), sc("SCN_COPAYPER"), sc("SCN_IPRATE")})
    End Sub

    <Fact> Public Sub ATaxIsReadByItsCode()
        Dim tax As DataRow = bill.GetTax("TX02").Rows(0)
        Assert.Equal(New Object() {"GST 5%", 5.0, 0.5}, {tax("TXC_DESC"), tax("TXN_SALEPER"), tax("Txn_Cessper")})
        ' An unknown tax code gives an empty table rather than an error.
        Assert.Equal(0, bill.GetTax("TX99").Rows.Count)
    End Sub

    <Fact> Public Sub PendingRequestLines()
        ' The first argument picks the kind of request. Kind "1" lists the patient's pending OP
        ' lines in procedure-code order.
        Dim op As DataTable = bill.BL_Procedure("1", "MH01", "", "N", "")
        Assert.Equal({"PD001", "PD003", "PD004"}, op.Rows.Cast(Of DataRow)().Select(Function(r) r("ProcedureCode").ToString()).ToArray())
        ' The first line is a laboratory line. Its 600 net matches two units at PD001's 300 rate,
        ' and PK "False" marks it as not part of a package.
        Assert.Equal({"L", "2", "600", "False"}, {op.Rows(0)("PCC_TYPE"), op.Rows(0)("Units").ToString(), op.Rows(0)("NetAmt").ToString(), op.Rows(0)("PK")})
        Assert.Equal("Ravi Menon", op.Rows(0)("RefDoctor"))
        Assert.Equal(1, bill.BL_Procedure("1", "MH01", "", "N", "R").Rows.Count) ' radiology only (RD module)
        Dim ip As DataRow = bill.BL_Procedure("2", "MH01", "PD001", "N", "").Rows(0)  ' deluxe room (shifted) rate
        Assert.Equal({"IP000001", "101-A", "Deluxe", "450"}, {ip("IP_NO"), ip("BDC_NO"), ip("Rtc_Desc"), ip("Rate").ToString()})
        ' A taxed IP line carries the sale percentage, the split percentage and the cess together.
        Dim taxed As DataRow = bill.BL_Procedure("2", "MH01", "PD005", "N", "").Rows(0)
        Assert.Equal({18.0, 50.0, 1.0}, {taxed("TaxSalePer"), taxed("PDN_TAXSPLITPER"), taxed("Txn_Cessper")})
        ' Kind "4" returns the package request: PK is "True", and its code and rate are given.
        Dim pk As DataRow = bill.BL_Procedure("4", "MH01", "", "N", "").Rows(0)
        Assert.Equal({"True", "PK01", "250"}, {pk("PK"), pk("PK_CODE"), pk("Rate").ToString()})
    End Sub

    <Fact> Public Sub PackageProceduresAndRates()
        ' With every filter empty, all three procedures of PK01 are listed.
        Assert.Equal(3, bill.Billing_GetProcedureByPackage("MH01", "PK01", "", "", "", "", "").Rows.Count)
        ' Narrowed to PD002 with scheme SC01, the line keeps the package rate of 500 and shows no
        ' scheme code, so the scheme is not applied inside the package.
        Dim one As DataRow = bill.Billing_GetProcedureByPackage("MH01", "PK01", "", "SC01", "", "PD002", "").Rows(0)
        Assert.Equal({"500", ""}, {one("Rate").ToString(), one("SC_CODE")})
        Assert.Equal("Joseph Mathew", bill.GetDoctorListForPackage("D003", "").Rows(0)("Doc_Name"))
    End Sub

    <Fact> Public Sub CoPayLookups()
        ' The OP co-payment for insurance 2 gives 10%, plus the procedure deduction of 2% and 100.
        Dim op As DataRow = bill.GetCoPayDetailsFromPatInsurance("MH000003", "MH01", Date.Today, "SC01", "", "", "2", "op", "").Rows(0)
        Assert.Equal({"N", "10", "2", "100"}, {op("COPAY_BASEDON"), op("COPAYMENTPER").ToString(), op("OPN_PRODEDUCTPER").ToString(), op("OPN_PRODEDUCTAMT").ToString()})
        ' A date two years ahead is past the policy's validity, so no row is found.
        Assert.Equal(0, bill.GetCoPayDetailsFromPatInsurance("MH000003", "MH01", Date.Today.AddYears(2), "", "", "", "", "op", "").Rows.Count) ' expired
        Assert.Equal(0, bill.GetCoPayDetailsFromPatInsurance("MH000001", "MH01", Date.Today, "", "", "", "1", "op", "").Rows.Count)
        ' The inpatient lookup reads the co-payment of admission IP000002, which is based on "G"
        ' at 5%.
        Dim ip As DataRow = bill.GetCoPayDetailsofIPFromPatInsurance("MH000010", "MH01", Date.Today, "SC01", "IP000002", "").Rows(0)
        Assert.Equal({"G", "5"}, {ip("COPAY_BASEDON"), ip("COPAYMENTPER").ToString()})
        ' A category rate exists for PD003 under insurance 1 but not for PD004.
        Dim cat As DataRow = bill.GetCoperBasedOnCategory("1", "PD003").Rows(0)
        Assert.Equal({"20", "15", "Y"}, {cat("INS_OPCOPAYPER").ToString(), cat("INS_IPCOPAYPER").ToString(), cat("INC_EXCLUDELIMIT")})
        Assert.Equal(0, bill.GetCoperBasedOnCategory("1", "PD004").Rows.Count)
        ' The insurance date is passed as text in dd/MM/yyyy form.
        Dim primary As DataRow = bill.BL_InsuranceDetails("MH000003", Date.Today.ToString("dd/MM/yyyy"), "MH01", "", "").Rows(0)
        Assert.Equal({"SC01", "Corporate Health Scheme"}, {primary("SC_CODE"), primary("scc_desc")})
        Assert.Equal("Star Health Insurance", bill.GetCustomerForInsurance("1", "MH01").Rows(0)("Customer"))
    End Sub

    <Fact> Public Sub NoDuplicateBeyondTheRepeatDurationInTheBillItselfOrWithoutARule()
        ' A bill dated seven days on is beyond PD001's repeat duration, so no earlier billing
        ' counts as a duplicate.
        Assert.Equal(0, bill.GetDuplicateProcedureDetails(Date.Today.AddDays(7), "MH000001", "PD001", "MH01", "").Rows.Count)
        Assert.Equal(0, bill.GetDuplicateProcedureDetails(Date.Today, "MH000001", "PD001", "MH01", "1").Rows.Count) ' the bill itself
        Assert.Equal(0, bill.GetDuplicateProcedureDetails(Date.Today, "MH000001", "PD006", "MH01", "").Rows.Count) ' no repeat rule
    End Sub
End Class
