Imports CylazaFx40.Sysatro.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The bill's own life: saving, holding and cancelling it and releasing its lock. Header and
    ''' lines come as column name and value pairs of BL_BILLMAST and BL_BILLDETL (names from the
    ''' page's code, values as parameters); each write is one transaction.
    ''' </summary>
    Partial Public Class BillingBLL

        ''' <summary>Inserts a row of the columns and values given and gives its rowid.</summary>
        Private Shared Function InsertRow(run As Func(Of String, Object(), Object), table As String, values As Dictionary(Of String, Object)) As Long
            Dim names As New List(Of String)(values.Keys)
            run("INSERT INTO " & table & " (" & String.Join(", ", names) & ") VALUES (" &
                String.Join(", ", names.Select(Function(n, i) "@p" & i)) & ")", values.Values.ToArray())
            Return CLng(run("SELECT last_insert_rowid()", New Object() {}))
        End Function

        ''' <summary>
        ''' Saves a bill. A new one (no savedSlno) takes the next number of the counter's series in the
        ''' financial year of BMD_DATE (GetNextBillNo); a saved one keeps its number, date, user and
        ''' counter, and its old lines give their request items back (pending) before they are
        ''' replaced. Each line is numbered BMC_CNT 001, 002, ... and takes the lab of its
        ''' procedure, and the request items the lines took are billed (B), a request once none of
        ''' its items is pending. Gives BMC_SLNO.
        ''' </summary>
        Public Function SaveBill(bill As Dictionary(Of String, Object), lines As List(Of Dictionary(Of String, Object)), Optional savedSlno As String = "") As String
            Dim bmcSlno As Long
            SqlHelper.ExecuteInTransaction(
                Sub(run)
                    If savedSlno = "" Then
                        bill("BM_NO") = GetNextBillNo(CStr(bill("CN_CODE")), SettingsBll.GetFinancialYear(CDate(bill("BMD_DATE"))))
                        bmcSlno = InsertRow(run, "BL_BILLMAST", bill)
                    Else
                        bmcSlno = CLng(savedSlno)
                        For Each kept As String In {"BMD_DATE", "US_CODE", "OU_CODE", "CN_CODE"}
                            bill.Remove(kept)
                        Next
                        Dim names As New List(Of String)(bill.Keys)
                        run("UPDATE BL_BILLMAST SET " & String.Join(", ", names.Select(Function(n, i) n & " = @p" & i)) & " WHERE BMC_SLNO = @p" & names.Count,
                            bill.Values.Concat({CObj(bmcSlno)}).ToArray())
                        ReopenRequests(run, bmcSlno)
                        run("DELETE FROM BL_BILLDETL WHERE BMC_SLNO = @p0", New Object() {bmcSlno})
                    End If
                    For i As Integer = 0 To lines.Count - 1
                        lines(i)("BMC_SLNO") = bmcSlno
                        lines(i)("BMC_CNT") = (i + 1).ToString("000")
                        lines(i)("LB_CODE") = run("SELECT LB_CODE FROM PD_PROCEDURE WHERE PD_CODE = @p0", New Object() {lines(i)("PD_CODE")})
                        InsertRow(run, "BL_BILLDETL", lines(i))
                        run("UPDATE PR_DETAIL SET PRC_STATUS = 'B' WHERE PR_SLNO = @p0 AND PD_CODE = @p1 AND PRC_STATUS = 'P'", New Object() {lines(i)("PR_SLNO"), lines(i)("PD_CODE")})
                        run("UPDATE PR_REQUEST SET PRC_STATUS = 'B' WHERE PR_SLNO = @p0 AND NOT EXISTS (SELECT 1 FROM PR_DETAIL" &
                            " WHERE PR_SLNO = @p0 AND PRC_STATUS = 'P')", New Object() {lines(i)("PR_SLNO")})
                    Next
                End Sub)
            Return bmcSlno.ToString()
        End Function

        ''' <summary>
        ''' Holds a bill in progress with its remarks: BL_HOLD gets the header, BL_HOLDDETL the lines
        ''' (given as BL_BILLDETL columns). Gives HOLD_SLNO.
        ''' </summary>
        Public Function HoldBill(hold As Dictionary(Of String, Object), lines As List(Of Dictionary(Of String, Object))) As String
            Dim holdSlno As Long
            SqlHelper.ExecuteInTransaction(
                Sub(run)
                    holdSlno = InsertRow(run, "BL_HOLD", hold)
                    For i As Integer = 0 To lines.Count - 1
                        lines(i)("HOLD_SLNO") = holdSlno
                        lines(i)("HDN_ITEMSLNO") = i + 1
                        lines(i)("LB_CODE") = run("SELECT LB_CODE FROM PD_PROCEDURE WHERE PD_CODE = @p0", New Object() {lines(i)("PD_CODE")})
                        InsertRow(run, "BL_HOLDDETL", lines(i))
                    Next
                End Sub)
            Return holdSlno.ToString()
        End Function

        ''' <summary>The patient's held bills, latest first: HOLD_SLNO, HDD_DATE (dd/MM/yyyy HH:mm), HDN_NETAMT, HDC_REMARKS, USC_NAME.</summary>
        Public Function GetHeldBills(ptNo As String, mhCode As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT H.HOLD_SLNO, strftime('%d/%m/%Y %H:%M', H.HDD_DATE) AS HDD_DATE, H.HDN_NETAMT, H.HDC_REMARKS, U.USC_NAME" &
                " FROM BL_HOLD H LEFT JOIN US_USER U ON U.US_CODE = H.US_CODE WHERE H.PT_NO = @p0 AND H.MH_CODE = @p1" &
                " ORDER BY H.HDD_DATE DESC, H.HOLD_SLNO DESC", ptNo, mhCode)
        End Function

        ''' <summary>
        ''' The lines of a held bill of the patient, in line order, under the names of the page's line
        ''' table: request, procedure with its category, alias and lab, units, rate, discount, net,
        ''' deduction, co-payment, discount authority and category, insured flag, package, doctor,
        ''' approval, tax with its split (Sgstper, the first split's share of the sale percentage) and
        ''' cess, and the procedure's rate settings; each with the hold's bill type, doctor, customer,
        ''' scheme and insurance (BMC_CACR, DO_CODE, CU_CODE, SC_CODE, INS_SLNO).
        ''' </summary>
        Public Function GetHeldBillItems(holdSlno As String, ptNo As String) As DataTable
            Return SqlHelper.GetDataTable("SELECT D.PR_SLNO AS ProMastSlNo, D.PD_CODE AS ProcedureCode, P.PDC_DESC AS [Procedure], P.PDC_ALIAS," &
                " C.PCC_DESC AS Category, P.PC_CODE AS CategoryCode, C.PCC_TYPE AS pcc_type, L.LBC_DESC AS Lab, D.LB_CODE AS LabCode, D.BDN_UNITS AS Units," &
                " D.BDN_RATE AS Rate, D.BDN_DISCPER AS [Disc%], D.BDN_DISCAMT AS DiscAmt, D.BDN_NETAMT AS NetAmt, D.BDN_DEDPER AS [Ded%], D.BDN_DEDUCT AS Deduct," &
                " D.BDN_COPAYPER AS [Co%], D.BDN_COPAYAMT AS CoPayAmt, A.DAC_DESC AS DiscAuth, D.DA_CODE AS DiscAuthCode, DC.DCC_DESC AS DiscountCategory," &
                " D.DC_CODE AS DiscountCategoryCode, D.BDC_INSURED AS Insured, D.PK_CODE AS PrPkcode, D.BMC_DO_CODE AS ProDoCode, D.BMC_APPROVALREQ AS approvalreqd," &
                " D.INS_APPROVALCODE AS ApprovalCode, T.TXC_DESC AS Tax, D.TX_CODE AS TaxCode, D.BDN_TAXSALEPER AS TaxSalePer, D.BDN_TAXAMT AS TaxAmt," &
                " CASE WHEN D.BDN_TAXSALEPER > 0 THEN D.Bdn_Taxsplitper * 100 / D.BDN_TAXSALEPER ELSE 0 END AS Sgstper, D.Bdn_Tottaxch AS ChTax," &
                " D.Bdn_Tottaxcr AS CrTax, D.Bdn_Taxsplit1ch AS SgstCh, D.Bdn_Taxsplit1cr AS SgstCr, D.Bdn_Taxsplit2ch AS CgstCh, D.Bdn_Taxsplit2cr AS CgstCr," &
                " D.Bdn_Cessper AS Cessper, D.Bdn_Totcess AS CessAmt, D.Bdn_Totcessch AS ChCess, D.Bdn_Totcesscr AS CrCess, P.PDC_RATEDIT AS RateEdit," &
                " P.PDC_DEDCONS AS InsConsult, P.ALLOWZERORATE AS AllowZeroRate, P.PDN_MINRATE AS Minrate, P.PDN_MAXRATE AS Maxrate," &
                " H.BMC_CACR, H.DO_CODE, H.CU_CODE, H.SC_CODE, H.INS_SLNO FROM BL_HOLDDETL D" &
                " JOIN BL_HOLD H ON H.HOLD_SLNO = D.HOLD_SLNO JOIN PD_PROCEDURE P ON P.PD_CODE = D.PD_CODE LEFT JOIN PC_CATEGORY C ON C.PC_CODE = P.PC_CODE" &
                " LEFT JOIN LB_LAB L ON L.LB_CODE = D.LB_CODE LEFT JOIN DA_AUTHORITY A ON A.DA_CODE = D.DA_CODE LEFT JOIN DC_DISCCATEGORY DC ON DC.DC_CODE = D.DC_CODE" &
                " LEFT JOIN TX_TAX T ON T.TX_CODE = D.TX_CODE WHERE D.HOLD_SLNO = @p0 AND H.PT_NO = @p1 ORDER BY D.HDN_ITEMSLNO", holdSlno, ptNo)
        End Function

        ''' <summary>
        ''' Cancels a saved bill with the remarks and the user (btDeleteBill has checked the user's
        ''' cancel right and the lock); its request items are pending again. False when the bill is
        ''' cancelled already.
        ''' </summary>
        Public Function CancelBill(bmcSlno As String, usCode As String, remarks As String) As Boolean
            Dim done As Boolean
            SqlHelper.ExecuteInTransaction(
                Sub(run)
                    run("UPDATE BL_BILLMAST SET BMC_CANCEL = 'C', BMC_CANCELREMARKS = @p2, BMC_CANCELUSER = @p1, BMD_CANCELDATE = @p3" &
                        " WHERE BMC_SLNO = @p0 AND COALESCE(BMC_CANCEL, '') <> 'C'", New Object() {bmcSlno, usCode, remarks, DateTime.Now})
                    done = CLng(run("SELECT changes()", New Object() {})) > 0
                    If done Then ReopenRequests(run, bmcSlno)
                End Sub)
            Return done
        End Function

        ''' <summary>The request items of the bill's lines, and their requests, are pending again.</summary>
        Private Shared Sub ReopenRequests(run As Func(Of String, Object(), Object), bmcSlno As Object)
            run("UPDATE PR_DETAIL SET PRC_STATUS = 'P' WHERE PRC_STATUS = 'B' AND EXISTS (SELECT 1 FROM BL_BILLDETL D" &
                " WHERE D.BMC_SLNO = @p0 AND D.PR_SLNO = PR_DETAIL.PR_SLNO AND D.PD_CODE = PR_DETAIL.PD_CODE)", New Object() {bmcSlno})
            run("UPDATE PR_REQUEST SET PRC_STATUS = 'P' WHERE PR_SLNO IN (SELECT PR_SLNO FROM BL_BILLDETL WHERE BMC_SLNO = @p0)", New Object() {bmcSlno})
        End Sub

        ''' <summary>Releases the user's own lock of a saved bill; False when the user holds none.</summary>
        Public Function ReleaseBillLock(bmcSlno As String, usCode As String) As Boolean
            Return SqlHelper.ExecuteNonQuery("DELETE FROM BL_BILLLOCK WHERE BMC_SLNO = @p0 AND US_CODE = @p1", bmcSlno, usCode) > 0
        End Function

    End Class
End Namespace
