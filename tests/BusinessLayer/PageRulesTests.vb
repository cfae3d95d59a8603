Imports Cylaza.Mediware.CAS.Domain
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

''' <summary>
''' The rules of the business-layer members that only the page's own methods call. Each test
''' adds its own rows (serials 9xx, MH000006, CU99) so that it shares the database safely.
''' </summary>
<Collection("Database")>
Public Class PageRulesTests
    Private ReadOnly bill As New BillingBLL

    ''' <summary>
    ''' Gives the named column of every row as text, in row order, so comparisons check the order
    ''' too.
    ''' </summary>
    Private Shared Function Column(dt As DataTable, name As String) As String()
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(name).ToString()).ToArray()
    End Function

    <Fact> Public Sub PendingRequestsAreThoseWithPendingItemsOfTheType()
        ' Request 951 is an outpatient request (no IP_NO) with one pending and one billed item.
        ' Request 952 is inpatient, and its only item is billed.
        SqlHelper.ExecuteNonQuery("INSERT INTO PR_REQUEST (PR_SLNO, PT_NO, MH_CODE, IP_NO, DO_CODE, PRD_DATE, PRC_STATUS, PRC_PRIORITY) VALUES " &
            "(951, 'MH000006', 'MH01', NULL, 'D002', @p0, 'P', 'H'), (952, 'MH000006', 'MH01', 'IP000009', 'D001', @p0, 'P', 'N')", Date.Today)
        SqlHelper.ExecuteNonQuery("INSERT INTO PR_DETAIL (PR_SLNO, PRN_ITEMSLNO, PD_CODE, PRN_QTY, PAC_REJECT, PRC_STATUS) VALUES " &
            "(951, 1, 'PD001', 2, 'N', 'P'), (951, 2, 'PD002', 1, 'N', 'B'), (952, 1, 'PD003', 1, 'N', 'B')")
        ' With "all", request 952 is still left out because none of its items is pending.
        Dim pending As DataTable = bill.GetPendingRequests("MH000006", "all", "MH01")
        Assert.Equal({"951"}, Column(pending, "PR_SLNO"))
        ' ptc_type comes out "OP" for the request without an admission number, and the date is
        ' given as dd/MM/yyyy text.
        Assert.Equal({"OP", "H", "N", "Radiology", Date.Today.ToString("dd/MM/yyyy")},
                     {pending.Rows(0)("ptc_type"), pending.Rows(0)("PRC_PRIORITY"), pending.Rows(0)("PK_CODE"), pending.Rows(0)("OUC_DESC"), pending.Rows(0)("Prd_Date")})
        ' The only inpatient request has nothing pending, so the list is empty.
        Assert.Equal(0, bill.GetPendingRequests("MH000006", "IP", "MH01").Rows.Count)
        ' Only the pending item is listed. The billed PD002 of the same request is not.
        Assert.Equal({"PD001"}, Column(bill.GetPendingRequestItems("MH000006", "OP", "MH01"), "PD_CODE"))
    End Sub

    <Fact> Public Sub AdvancesShowTheirBalanceAndMode0OnlyOpenOnes()
        ' The rows are inserted without a column list, so they follow the table's column order in
        ' the schema.
        SqlHelper.ExecuteNonQuery("INSERT INTO AR_ADVANCE VALUES (951, 'AR/951', 'MH000006', 'MH01', @p0, 'Paid off', 500, 500, 'N'), " &
            "(952, 'AR/952', 'MH000006', 'MH01', @p0, 'Open', 300, 100, 'N'), (953, 'AR/953', 'MH000006', 'MH01', @p0, 'Cancelled', 900, 0, 'Y')", Date.Today)
        Dim open As DataTable = bill.GetPatientAdvances("MH000006", "MH01", 0)
        Assert.Equal({"AR/952"}, Column(open, "AR_NO"))
        ' The open advance's balance is 300 - 100 = 200.
        Assert.Equal(200, Convert.ToDecimal(open.Rows(0)("BALANCE")))
        ' Mode 1 also lists the paid-off advance, but neither mode lists the row flagged 'Y'.
        Assert.Equal({"AR/951", "AR/952"}, Column(bill.GetPatientAdvances("MH000006", "MH01", 1), "AR_NO"))
    End Sub

    <Fact> Public Sub ADiscountAuthorityCoversTheLowerOnes()
        ' U001 gets both authorities and U002 only DA02, so a user holding the higher one covers
        ' the lower.
        Assert.Equal({"DA01", "DA02"}, Column(bill.GetUserDiscountAuthorities("U001"), "DA_CODE"))
        Assert.Equal({"DA02"}, Column(bill.GetUserDiscountAuthorities("U002"), "DA_CODE"))
        Assert.Equal(10D, bill.GetUserDiscountLimit("U002"))
        ' An unknown user gets a limit of 0 rather than an error.
        Assert.Equal(0D, bill.GetUserDiscountLimit("NOBODY"))
    End Sub

    <Fact> Public Sub AvailableCreditIsTheLimitLessOutstandingCredit()
        SqlHelper.ExecuteNonQuery("INSERT INTO CU_CUSTOMER (CU_CODE, CUC_NAME, MH_CODE, CUN_CREDITLIMIT) VALUES ('CU99', 'Test Corporate', 'MH01', 1000)")
        SqlHelper.ExecuteNonQuery("INSERT INTO BL_BILLMAST (BMC_SLNO, BM_NO, CU_CODE, BMN_CREDIT, BMN_CRRECVD, BMC_CANCEL) VALUES " &
            "(921, 'LB/900921', 'CU99', 600, 100, NULL), (922, 'LB/900922', 'CU99', 300, 0, 'C')")
        ' The limit of 1000 less the outstanding 600 - 100 on the open bill gives 500. The
        ' cancelled bill's 300 is not counted.
        Assert.Equal(500, Convert.ToDecimal(bill.GetCustomerCreditLimit("CU99").Rows(0)("AVAILABLE")))
    End Sub

    <Fact> Public Sub ABilledLineHasAStatusOnceWorkHasStarted()
        SqlHelper.ExecuteNonQuery("INSERT INTO BL_BILLDETL (BMC_SLNO, BMC_CNT, PD_CODE, BMC_SCOLL, BDC_RADACCEPTED) VALUES " &
            "(931, '001', 'PD001', 'Y', NULL), (931, '002', 'PD003', 'N', 'Y'), (931, '003', 'PD004', 'N', 'N')")
        ' A collected sample gives "Sample collected".
        Assert.Equal("Sample collected", bill.GetBilledProcedureStatus("931", "PD001", "001"))
        ' An accepted radiology line gives "Accepted".
        Assert.Equal("Accepted", bill.GetBilledProcedureStatus("931", "PD003", "002"))
        ' A line with neither a collected sample nor an acceptance has no status, so the result is
        ' empty.
        Assert.Equal("", bill.GetBilledProcedureStatus("931", "PD004", "003"))
    End Sub
End Class
