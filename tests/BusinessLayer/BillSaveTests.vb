Imports Cylaza.Mediware.CAS.Domain
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

''' <summary>Issue 6's rules of saving, cancelling and holding a bill (counters CN06, CN07; requests 961, 962 of MH000961).</summary>
<Collection("Database")>
Public Class BillSaveRulesTests
    ''' <summary>
    ''' xUnit makes a new instance of the class for each fact, so this object is not shared between
    ''' tests; only the database from the "Database" collection fixture is.
    ''' </summary>
    Private ReadOnly bill As New BillingBLL

    ''' <summary>Saves a cash bill of MH000961 at the counter on the date with a line for each procedure of request prSlno.</summary>
    Private Function Save(counter As String, onDate As Date, prSlno As Integer, ParamArray pdCodes() As String) As String
        ' Each procedure code becomes a line of one unit with net 100, all tied to request prSlno.
        ' The master totals are fixed: gross 250 less discount 50 gives net 200, all of it in
        ' cash, whatever the number of lines. The returned string is the bill's serial, which
        ' BL_BilledDetails, CancelBill and a re-save take.
        Dim lines = pdCodes.Select(Function(pd) New Dictionary(Of String, Object) From {{"PR_SLNO", prSlno}, {"PD_CODE", pd}, {"BDN_UNITS", 1}, {"BDN_NETAMT", 100}}).ToList()
        Return bill.SaveBill(New Dictionary(Of String, Object) From {{"BMD_DATE", onDate}, {"MH_CODE", "MH01"}, {"CN_CODE", counter},
            {"US_CODE", "U001"}, {"PT_NO", "MH000961"}, {"BMC_CACR", "C"}, {"BMN_GROAMT", 250}, {"BMN_DISAMT", 50}, {"BMN_NETAMT", 200},
            {"RPN_PTPAYABLE", 200}, {"BMN_CASH", 200}}, lines)
    End Function

    Private Shared Sub AddRequest(prSlno As Integer, ParamArray pdCodes() As String)
        SqlHelper.ExecuteNonQuery("INSERT INTO PR_REQUEST (PR_SLNO, PT_NO, MH_CODE, PRC_STATUS) VALUES (@p0, 'MH000961', 'MH01', 'P')", prSlno)
        For Each pd In pdCodes
            SqlHelper.ExecuteNonQuery("INSERT INTO PR_DETAIL (PR_SLNO, PD_CODE, PRC_STATUS) VALUES (@p0, @p1, 'P')", prSlno, pd)
        Next
    End Sub

    ''' <summary>
    ''' Gives the request's status, a space, then every item's status joined in insertion order. For
    ''' example "P BBP" means the request is still pending, its first two items are billed and the
    ''' third is pending.
    ''' </summary>
    Private Shared Function Status(prSlno As Integer) As String
        Return SqlHelper.ExecuteScalar("SELECT (SELECT PRC_STATUS FROM PR_REQUEST WHERE PR_SLNO = @p0) || ' ' || group_concat(PRC_STATUS, '')" &
            " FROM (SELECT PRC_STATUS FROM PR_DETAIL WHERE PR_SLNO = @p0 ORDER BY rowid)", prSlno).ToString()
    End Function

    ''' <summary>
    ''' Counter CN07 is used by no other test, so its numbering starts from LB/000001 here. The
    ''' totals are compared as Doubles because Assert.Equal on object arrays uses Equals, and a
    ''' Decimal 250 would not equal 250.0.
    ''' </summary>
    <Fact> Public Sub SavedBillTakesTheCountersNextNumberOnceKeepsItsTotalsAndBillsWhatItTook()
        AddRequest(961, "PD001", "PD003", "PD004")
        Dim dt = bill.BL_BilledDetails(Save("CN07", Date.Now, 961, "PD001", "PD003"), "N")
        Assert.Equal({"LB/000001", "001", "LB01", "002", "LB03"}, {dt.Rows(0)("BM_NO"), dt.Rows(0)("BMC_CNT"), dt.Rows(0)("LabCode"), dt.Rows(1)("BMC_CNT"), dt.Rows(1)("LabCode")})
        Assert.Equal(New Object() {250.0, 50.0, 200.0, 200.0, 200.0}, {dt.Rows(0)("BMN_GROAMT"), dt.Rows(0)("BMN_DISAMT"), dt.Rows(0)("BMN_NETAMT"), dt.Rows(0)("RPN_PTPAYABLE"), dt.Rows(0)("BMN_CASH")})
        Assert.Equal("P BBP", Status(961)) ' the request stays pending while an item is
        ' This bills the last pending item, PD004, so every item and the request itself become
        ' 'B'.
        Dim second = Save("CN07", Date.Now, 961, "PD004")
        Assert.Equal("B BBB", Status(961))
        ' A second bill on the same counter in the same year takes the next number.
        Assert.Equal("LB/000002", bill.BL_BilledDetails(second, "N").Rows(0)("BM_NO"))
        ' The third argument makes this a re-save of the existing bill, with a date three days
        ' back, counter CN05, net 100 and no lines.
        bill.SaveBill(New Dictionary(Of String, Object) From {{"BMD_DATE", Date.Now.AddDays(-3)}, {"CN_CODE", "CN05"}, {"BMN_NETAMT", 100}}, New List(Of Dictionary(Of String, Object)), second)
        ' The expected "LB/000002 CN07 100.0" shows that a re-save keeps the bill's number and
        ' counter even though a new counter was passed. Only the amount changes.
        Assert.Equal("LB/000002 CN07 100.0", SqlHelper.ExecuteScalar("SELECT BM_NO || ' ' || CN_CODE || ' ' || BMN_NETAMT FROM BL_BILLMAST WHERE BMC_SLNO = @p0", second))
        Assert.Equal("P BBP", Status(961)) ' saved again without its line, the bill gives the item back
        ' A date one year back always falls in an earlier financial year, so numbering follows the
        ' bill date rather than the day it is saved.
        Dim lastYear = bill.BL_BilledDetails(Save("CN07", Date.Now.AddYears(-1), 961, "PD001"), "N")
        Assert.Equal("LB/000001", lastYear.Rows(0)("BM_NO")) ' each financial year starts again
    End Sub

    ''' <summary>
    ''' One bill of one item on counter CN06. Cancelling it records the flag 'C', the remarks and
    ''' the user on the master.
    ''' </summary>
    <Fact> Public Sub ABillIsCancelledOnceAndGivesItsRequestBack()
        AddRequest(962, "PD001")
        Dim bmcSlno = Save("CN06", Date.Now, 962, "PD001")
        Assert.True(bill.CancelBill(bmcSlno, "U001", "Wrong patient"))
        Assert.Equal("C Wrong patient U001", SqlHelper.ExecuteScalar("SELECT BMC_CANCEL || ' ' || BMC_CANCELREMARKS || ' ' || BMC_CANCELUSER FROM BL_BILLMAST WHERE BMC_SLNO = @p0", bmcSlno))
        Assert.Equal("P P", Status(962)) ' the request can be billed again
        ' The bill is already cancelled, so a second cancel returns False and leaves the first
        ' cancel's remarks in place.
        Assert.False(bill.CancelBill(bmcSlno, "U001", "Again"))
    End Sub

    <Fact> Public Sub AHeldBillGivesBackEveryLineAsItWasHeld()
        ' Each line's net is its rate less its discount, for example 300 - 30 = 270. A discount
        ' authority is set only when there is a discount. The second line has no request, but it
        ' has package PK01.
        Dim line = Function(prSlno As Object, pd As String, rate As Decimal, discPer As Decimal, disc As Decimal, pk As String, doctor As String) New Dictionary(Of String, Object) From {
            {"PR_SLNO", prSlno}, {"PD_CODE", pd}, {"BDN_UNITS", 1}, {"BDN_RATE", rate}, {"BDN_DISCPER", discPer}, {"BDN_DISCAMT", disc}, {"BDN_NETAMT", rate - disc},
            {"DA_CODE", If(disc > 0, "DA02", Nothing)}, {"BDC_INSURED", "N"}, {"PK_CODE", pk}, {"BMC_DO_CODE", doctor}}
        Dim holdSlno = bill.HoldBill(New Dictionary(Of String, Object) From {{"PT_NO", "MH000961"}, {"MH_CODE", "MH01"}, {"HDN_NETAMT", 670}},
            New List(Of Dictionary(Of String, Object)) From {line(963, "PD001", 300, 10, 30, Nothing, "D001"), line(Nothing, "PD003", 400, 0, 0, "PK01", "D002")})
        Dim held = bill.GetHeldBillItems(holdSlno, "MH000961")
        ' Empty values still take their place in the join, so they show as extra spaces. The
        ' second row starts with a space because it has no request serial, and "400   PK01" stands
        ' for its empty authority code and name. The authority's name and the procedure names are
        ' looked up from the sample data by code.
        Assert.Equal({"963 PD001 Complete Blood Count 300 10 30 270 DA02 Billing Supervisor  D001", " PD003 Chest X-Ray 400 0 0 400   PK01 D002"},
                     held.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {"ProMastSlNo", "ProcedureCode", "Procedure", "Rate", "Disc%", "DiscAmt", "NetAmt", "DiscAuthCode", "DiscAuth", "PrPkcode", "ProDoCode"}.Select(Function(c) r(c).ToString()))))
        Assert.Equal(0, bill.GetHeldBillItems(holdSlno, "MH000001").Rows.Count) ' only the patient's own hold
    End Sub
End Class
