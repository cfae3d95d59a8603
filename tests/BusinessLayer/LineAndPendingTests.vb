Imports Cylaza.Mediware.CAS.Domain
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

''' <summary>The pending list's changes to partly billed requests and the patient bill search.</summary>
<Collection("Database")>
Public Class LineAndPendingTests
    Private ReadOnly bill As New BillingBLL

    ''' <summary>
    ''' Item number 0 stands for the request itself, so item numbers are expected to start at 1.
    ''' </summary>
    Private Shared Function Status(prSlno As Integer, Optional itemSlno As Integer = 0) As String
        If itemSlno = 0 Then Return SqlHelper.ExecuteScalar("SELECT PRC_STATUS FROM PR_REQUEST WHERE PR_SLNO = @p0", prSlno).ToString()
        Return SqlHelper.ExecuteScalar("SELECT PRC_STATUS FROM PR_DETAIL WHERE PR_SLNO = @p0 AND PRN_ITEMSLNO = @p1", prSlno, itemSlno).ToString()
    End Function

    <Fact> Public Sub OnlyPendingItemsAndRequestsChange()
        ' Request 81 has one removed ('D'), one billed ('B') and one pending ('P') item. Request
        ' 82 and its only item are billed.
        SqlHelper.ExecuteNonQuery("INSERT INTO PR_REQUEST (PR_SLNO, PT_NO, MH_CODE, PRC_STATUS) VALUES (81, 'MH000012', 'MH01', 'P'), (82, 'MH000012', 'MH01', 'B'); " &
            "INSERT INTO PR_DETAIL (PR_SLNO, PRN_ITEMSLNO, PD_CODE, PRC_STATUS) VALUES (81, 1, 'PD001', 'D'), (81, 2, 'PD002', 'B'), (81, 3, 'PD003', 'P'), (82, 1, 'PD001', 'B')")
        Assert.False(bill.DeleteRequestItem("81", "PD001"))    ' already removed
        Assert.False(bill.DeleteRequestItem("81", "PD002"))    ' billed
        ' The refused deletes left every status as it was.
        Assert.Equal({"D", "B", "P", "P"}, {Status(81, 1), Status(81, 2), Status(81, 3), Status(81)})
        ' Cancelling changes only the pending item and the request. The removed and billed items
        ' keep D and B.
        Assert.True(bill.CancelRequest("81"))
        Assert.Equal({"D", "B", "C", "C"}, {Status(81, 1), Status(81, 2), Status(81, 3), Status(81)})
        ' After the cancel the request is 'C', so a second cancel is refused.
        Assert.False(bill.CancelRequest("81"))
        Assert.False(bill.CancelRequest("82"))                 ' billed request
        ' The refused cancel of the billed request leaves its item billed.
        Assert.Equal("B", Status(82, 1))
    End Sub

    <Fact> Public Sub PatientBillsLeaveOutCancelledOnes()
        ' Bill 83 is a cancelled bill for the same patient. Only the sample data's uncancelled
        ' bill 71 should come back.
        SqlHelper.ExecuteNonQuery("INSERT INTO BL_BILLMAST (BMC_SLNO, BM_NO, BMD_DATE, MH_CODE, PT_NO, BMC_CANCEL) VALUES (83, 'LB/000083', '2020-01-01', 'MH01', 'MH000012', 'C')")
        Dim dt As DataTable = bill.GetPatientBills("MH000012", "MH01")
        ' The bill number comes back in the Procedure column and its serial in ProcedureCode.
        Assert.Equal({"LB/000071"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("Procedure").ToString()).ToArray())
        Assert.Equal("71", dt.Rows(0)("ProcedureCode").ToString())
    End Sub
End Class
