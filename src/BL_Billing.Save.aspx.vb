Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain

Partial Class BL_Billing
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Checks the bill before saving; a failure is shown and stops. When the hospital checks
    ''' duplicates (hdnDuplicateItem Y), a new bill with a procedure billed again within its repeat
    ''' duration (GetDuplicateProcedure) asks to go on (ConfirmSave, then btnContinueSave); any
    ''' other bill that passes is saved.
    ''' </summary>
    Protected Sub btValidate_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btValidate.ServerClick
        Try
            If Not ValidateBill() Then Exit Sub
            Dim duplicates As String = ""
            If hdnDuplicateItem.Value = "Y" And hdbmcslno.Value = "" Then
                For Each pdCode As String In BillLines().Select(Function(l) CStr(l("PD_CODE"))).Distinct()
                    Dim dup As Dictionary(Of String, String) = GetDuplicateProcedure(New Dictionary(Of String, String) From {
                        {"mhCode", mhCode}, {"billDate", lblBillDate.InnerText}, {"itCode", pdCode}, {"patintNo", txtPatientID.Value}})
                    If dup IsNot Nothing AndAlso dup.ContainsKey("pdc_desc") Then
                        duplicates &= dup("pdc_desc") & " was billed on " & dup("bmd_date") & " (repeat within " & dup("pdn_repeatduration") & " days).<br/>"
                    End If
                Next
            End If
            If duplicates <> "" Then
                _genfun.RunScript(Me, "ConfirmSave('" & HttpUtility.JavaScriptStringEncode(duplicates & "Save the bill?") & "');", True)
            Else
                SaveBill()
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>Saves the bill once it passes the checks.</summary>
    Protected Sub btBillSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btBillSave.Click
        Try
            If ValidateBill() Then SaveBill()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>The save goes on after the user confirmed the warning of btValidate.</summary>
    Protected Sub btnContinueSave_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnContinueSave.ServerClick
        btBillSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The bill's checks, the first failure shown through ShowError: a patient, at least one line,
    ''' an open saved bill neither cancelled nor locked by another user, the customer
    ''' (complimentary type) of a credit (complimentary) bill, the referral doctor and hospital
    ''' when mandatory, the customer's credit limit, the admission's cash limit (less this
    ''' bill's earlier cash and credit) and the user's discount limit. The summary is totalled
    ''' first.
    ''' </summary>
    Private Function ValidateBill() As Boolean
        Dim msg As String = ""
        If Not CheckPatientAndLines() Then Return False
        CalculateSummaryAmount()
        Dim cash, credit As Decimal
        BillPayment(cash, credit)
        If hdbmcslno.Value <> "" And (hfIsCancelled.Value = "C" Or Not CheckLock(hdbmcslno.Value)) Then
            msg = "The bill cannot be changed"
        ElseIf ddlBill.SelectedValue = "R" And hidCustCode.Value = "" Then
            msg = "Select the customer"
        ElseIf ddlBill.SelectedValue = "M" And hidCustCode.Value = "" Then
            msg = "Select the complimentary type"
        ElseIf hdnManRefDoCode.Value = "Y" And hidRefDoctor.Value = "" Then
            msg = "Select the referral doctor"
        ElseIf hdnManRefHosCode.Value = "Y" And hidRefHospital.Value = "" Then
            msg = "Select the referral hospital"
        ElseIf ddlBill.SelectedValue = "R" Then
            msg = PatientCreditLimitChecking(New Dictionary(Of String, String) From {{"ptno", txtPatientID.Value}, {"visitdate", lblBillDate.InnerText},
                {"cucode", hidCustCode.Value}, {"cramount", credit.ToString()}, {"prvCramount", Val(hidPrevCredit.Value).ToString()}})("msg")
        End If
        If msg = "" And hdipno.Value <> "" And cash > 0 Then
            msg = CheckCashlimit(New Dictionary(Of String, String) From {{"cash", cash.ToString()}, {"ipno", hdipno.Value}, {"hocode", mhCode},
                {"prevcash", Val(hfbmncash.Value).ToString()}})("msg")
            If msg = "0" Then msg = ""
        End If
        If msg <> "" Then
            _genfun.RunScript(Me, "ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(msg) & "');", True)
            Return False
        End If
        Return UserWiseDiscountChecking()
    End Function

    ''' <summary>False, with a warning, when the bill has no patient or no line.</summary>
    Private Function CheckPatientAndLines() As Boolean
        If txtPatientID.Value.Trim() = "" Then
            _genfun.RunScript(Me, "ShowError('Warning','Enter the patient ID');", True)
            Return False
        ElseIf BillLines().Count = 0 Then
            _genfun.RunScript(Me, "ShowError('Warning','Add at least one procedure to the bill');", True)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' What the bill leaves to be paid, as its type gives: a cash, credit or complimentary bill is
    ''' paid in cash by the patient (less the advance) and the credit part goes to the customer;
    ''' an inpatient or OP credit bill is the patient's due, all of it credit.
    ''' </summary>
    Private Sub BillPayment(ByRef cash As Decimal, ByRef credit As Decimal)
        cash = Val(hffinalptpayable.Value)
        credit = Val(lblCreditAmount.InnerText)
        If ddlBill.SelectedValue = "I" Or ddlBill.SelectedValue = "O" Then
            credit += cash
            cash = 0
        End If
    End Sub

    ''' <summary>The value trimmed, or Nothing (a null column) when it is blank.</summary>
    Private Shared Function BlankAsNothing(ByVal value As String) As String
        Return If(value.Trim() = "", Nothing, value.Trim())
    End Function

    ''' <summary>The lines of RptProcedReq that are not removed, as BL_BILLDETL columns; a line without its own doctor (hfProcDoCode) takes the bill's.</summary>
    Private Function BillLines() As List(Of Dictionary(Of String, Object))
        Dim lines As New List(Of Dictionary(Of String, Object))
        Dim hid = Function(item As RepeaterItem, id As String) CType(item.FindControl(id), HtmlInputHidden).Value
        Dim num = Function(item As RepeaterItem, id As String) CDec(Val(If(TryCast(item.FindControl(id), HtmlInputText)?.Value, hid(item, id)).Replace(",", "")))
        For Each item As RepeaterItem In RptProcedReq.Items
            If num(item, "hidRemovd") = 1 Then Continue For
            lines.Add(New Dictionary(Of String, Object) From {
                {"PR_SLNO", BlankAsNothing(hid(item, "hidProMastSlNo"))}, {"PD_CODE", hid(item, "hidProcdreCode")}, {"BDN_UNITS", num(item, "lblunits")},
                {"BDN_RATE", num(item, "lblRate")}, {"BDN_DISCPER", num(item, "lblDiscPercentage")}, {"BDN_DISCAMT", num(item, "hiddiscamt")},
                {"BDN_NETAMT", num(item, "hidNtAmt")}, {"BDN_DEDPER", num(item, "lbldedperc")}, {"BDN_DEDUCT", num(item, "hidDduct")},
                {"BDN_COPAYPER", num(item, "lblCopayperc")}, {"BDN_COPAYAMT", num(item, "hidCoPAmt")}, {"DA_CODE", BlankAsNothing(hid(item, "hidDcAuthCode"))},
                {"DC_CODE", BlankAsNothing(hid(item, "hidDiscCtegoryCode"))}, {"BDC_INSURED", IIf(CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked, "Y", "N")},
                {"PK_CODE", IIf(CType(item.FindControl("chkpk"), CheckBox).Checked, BlankAsNothing(hidPackage.Value), Nothing)},
                {"BMC_DO_CODE", If(BlankAsNothing(hid(item, "hfProcDoCode")), BlankAsNothing(hidDocCode.Value))}, {"BMC_SCOLL", "N"}, {"BMC_APPROVALREQ", hid(item, "hfProcApprovalreqd")},
                {"INS_APPROVALCODE", BlankAsNothing(CType(item.FindControl("lblApprovalCode"), TextBox).Text)}, {"TX_CODE", BlankAsNothing(hid(item, "hidTaxCode"))},
                {"BDN_TAXSALEPER", num(item, "hidSalesperc")}, {"BDN_TAXAMT", num(item, "hidtaxamt")},
                {"Bdn_Taxsplitper", num(item, "hidSgstper") * num(item, "hidSalesperc") / 100}, {"Bdn_Tottaxch", num(item, "hidChTax")},
                {"Bdn_Tottaxcr", num(item, "hidCrTax")}, {"Bdn_Taxsplit1ch", num(item, "hidSgstCh")}, {"Bdn_Taxsplit1cr", num(item, "hidSgstCr")},
                {"Bdn_Taxsplit2ch", num(item, "hidCgstCh")}, {"Bdn_Taxsplit2cr", num(item, "hidCgstCr")}, {"Bdn_Cessper", num(item, "hidCessper")},
                {"Bdn_Totcess", num(item, "hidCessAmt")}, {"Bdn_Totcessch", num(item, "hidChCess")}, {"Bdn_Totcesscr", num(item, "hidCrCess")}})
        Next
        Return lines
    End Function

    ''' <summary>
    ''' Saves the bill (a new one, or the open saved bill hdbmcslno) from the page's fields, its
    ''' lines and the totals of CalculateSummaryAmount, deletes the held bill it was loaded from (DeleteHoldDetails), then shows the saved bill as
    ''' opening it by bmcslno does, with Print enabled. The card and cheque amounts of an opened bill (hfbmncard, hfbmncheque, as
    ''' LoadBilledDeatils read them) stay; the cash is what is left of the patient's payable.
    ''' </summary>
    Private Sub SaveBill()
        Dim cash, credit As Decimal
        BillPayment(cash, credit)
        Dim card As Decimal = Val(hfbmncard.Value), cheque As Decimal = Val(hfbmncheque.Value)
        Dim bill As New Dictionary(Of String, Object) From {
            {"BMD_DATE", DateTime.Now}, {"MH_CODE", mhCode}, {"OU_CODE", BlankAsNothing(hfoucode.Value)}, {"CN_CODE", hfCounter.Value}, {"US_CODE", userCode},
            {"PT_NO", txtPatientID.Value.Trim()}, {"IP_NO", BlankAsNothing(hdipno.Value)}, {"VSC_SLNO", BlankAsNothing(hdvisitslno.Value)},
            {"BMC_IPOP", IIf(lblBillMode.InnerText = "IP", "I", "O")}, {"BMC_CACR", ddlBill.SelectedValue}, {"DO_CODE", BlankAsNothing(hidDocCode.Value)},
            {"BMC_DOCODE", BlankAsNothing(hidRefDoctor.Value)}, {"RH_CODE", BlankAsNothing(hidRefHospital.Value)}, {IIf(ddlBill.SelectedValue = "M", "CMT_CODE", "CU_CODE"), BlankAsNothing(hidCustCode.Value)},
            {"SC_CODE", BlankAsNothing(hfSchemeCode.Value)}, {"INS_SLNO", BlankAsNothing(hfinsslno.Value)}, {"PK_CODE", BlankAsNothing(hidPackage.Value)}, {"RC_CODE", BlankAsNothing(hfrccode.Value)},
            {"BD_CODE", BlankAsNothing(hfbdcode.Value)}, {"SA_CODE", BlankAsNothing(hidSalutation.Value)}, {"BMC_NAME", txtPatientName.Value}, {"BMC_LOADD1", txtAddress1.Value},
            {"BMC_LOADD2", txtAddress2.Value}, {"BMC_MOBILENO", txtMobile.Value}, {"BMC_EMAIL", txtEmail.Value}, {"BMC_NATIONALITY", txtNationality.Value},
            {"BMC_PTCODE", BlankAsNothing(hidPatientType.Value)}, {"BMC_SEX", cmbGender.SelectedValue}, {"BMN_YEARAGE", Val(txtAge.Value)},
            {"BMN_MONTHAGE", Val(txtMonths.Value)}, {"BMN_DAYAGE", Val(txtDays.Value)}, {"BMN_GROAMT", Val(lblGross.InnerText)},
            {"BMN_DISAMT", Val(lblDiscount.InnerText)}, {"BMN_NETAMT", Val(lblNet.InnerText)}, {"BMN_TOTTAX", Val(lblTax.InnerText)},
            {"BMN_TOTCESS", Val(lblCess.InnerText)}, {"RPN_PTPAYABLE", Val(lblPatientPay.InnerText)}, {"BMN_NONINSURED", Val(lblNonInsured.InnerText)},
            {"BMN_CASH", cash - card - cheque}, {"BMN_CARD", card}, {"BMN_CHEQUE", cheque}, {"BMN_CREDIT", credit}, {"BMN_CRRECVD", 0}, {"BMN_ADVAMOUNT", Val(hidadvance.Value)},
            {"BMN_BALANCECASHRETURN", 0}, {"BMN_REFUND", 0}, {"BMC_TAXONNET", IIf(hidTaxOnNet.Value = "Y", "Y", "N")}, {"BMC_COPERBASEDON", BlankAsNothing(hfcopabased.Value)},
            {"BMC_REMARKS", txtRemarks.Value}, {"BMC_STAFFCREDIT", IIf(chkStaff.Checked, "Y", "N")}, {"BMC_EMPCODE", IIf(chkStaff.Checked, BlankAsNothing(hidStaff.Value), Nothing)}}
        Dim bmcslno As String = _billingBLL.SaveBill(bill, BillLines(), hdbmcslno.Value)
        If Me.ViewState("HoldSlno") & "" <> "" Then
            DeleteHoldDetails(Me.ViewState("HoldSlno"), txtPatientID.Value.Trim())
            Me.ViewState("HoldSlno") = ""
        End If
        hdbmcslno.Value = bmcslno
        CheckExistingOfLock(bmcslno)
        btnPrint.Enabled = True
        _genfun.RunScript(Me, "ShowError('Information','Bill " & HttpUtility.JavaScriptStringEncode(lblBillNo.InnerText) & " saved');", True)
    End Sub

    ''' <summary>A bill in progress with its patient and lines is held after the user enters the remarks (HoldBill, then btnHoldSave).</summary>
    Protected Sub btnHold_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnHold.ServerClick
        Try
            If CheckPatientAndLines() Then _genfun.RunScript(Me, "HoldBill();", True)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>Holds the bill in progress: its lines are kept for the patient with the remarks (txtRemarks), and the page's lines are cleared.</summary>
    Protected Sub btnHoldSave_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnHoldSave.ServerClick
        Try
            If Not CheckPatientAndLines() Then Exit Sub
            CalculateSummaryAmount()
            _billingBLL.HoldBill(New Dictionary(Of String, Object) From {
                {"PT_NO", txtPatientID.Value.Trim()}, {"MH_CODE", mhCode}, {"OU_CODE", BlankAsNothing(hfoucode.Value)}, {"CN_CODE", hfCounter.Value},
                {"US_CODE", userCode}, {"HDD_DATE", DateTime.Now}, {"BMC_CACR", ddlBill.SelectedValue}, {"DO_CODE", BlankAsNothing(hidDocCode.Value)},
                {"CU_CODE", BlankAsNothing(hidCustCode.Value)}, {"SC_CODE", BlankAsNothing(hfSchemeCode.Value)}, {"INS_SLNO", BlankAsNothing(hfinsslno.Value)}, {"IP_NO", BlankAsNothing(hdipno.Value)},
                {"HDN_NETAMT", Val(lblNet.InnerText)}, {"HDC_REMARKS", txtRemarks.Value}}, BillLines())
            FillRepeater("")
            CalculateSummaryAmount()
            _genfun.RunScript(Me, "ShowError('Information','Bill held');", True)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Without a held bill chosen (hdnHoldSlno), lists the patient's held bills (ShowHeldBills);
    ''' with one, sets the bill type, insurance, customer, scheme and doctor it was held with that
    ''' differ from the page's through the code that sets them when the user chooses them, makes its
    ''' held lines the bill lines as they were held (NewLine), with their package, totals them and
    ''' keeps its number (ViewState "HoldSlno") so that the hold is deleted once the bill is saved.
    ''' </summary>
    Protected Sub btnHoldDetails_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnHoldDetails.ServerClick
        Try
            If hdnHoldSlno.Value = "" Then
                Dim held As New List(Of Dictionary(Of String, Object))
                For Each dr As DataRow In _billingBLL.GetHeldBills(txtPatientID.Value.Trim(), mhCode).Rows
                    held.Add(dr.Table.Columns.Cast(Of DataColumn)().ToDictionary(Function(c) c.ColumnName, Function(c) If(IsDBNull(dr(c)), "", dr(c))))
                Next
                _genfun.RunScript(Me, "ShowHeldBills(" & New System.Web.Script.Serialization.JavaScriptSerializer().Serialize(held) & ");", True)
            Else
                Dim dtHeld As DataTable = _billingBLL.GetHeldBillItems(hdnHoldSlno.Value, txtPatientID.Value.Trim())
                If dtHeld.Rows.Count > 0 Then
                    Dim hold As DataRow = dtHeld.Rows(0)
                    If hold("BMC_CACR") <> ddlBill.SelectedValue Then
                        ddlBill.SelectedValue = hold("BMC_CACR")
                        ddlBill_SelectedIndexChanged(sender, e)
                    End If
                    If hold("INS_SLNO") & "" <> hfinsslno.Value Then
                        hidinsslno.Value = hold("INS_SLNO") & ""
                        GetInsurancelist(txtPatientID.Value, Session("HoCode"))
                        btnInsSelect_ServerClick(sender, e)
                    End If
                    If hold("CU_CODE") & "" <> hidCustCode.Value Then
                        hidCustCode.Value = hold("CU_CODE") & ""
                        txtCustomer.Value = hidCustCode.Value
                    End If
                    If hold("SC_CODE") & "" <> hfSchemeCode.Value Then
                        txtScheme.Value = hold("SC_CODE") & ""
                        btnScheme_ServerClick(sender, e)
                    End If
                    If hold("DO_CODE") & "" <> hidDocCode.Value Then
                        hidDocCode.Value = hold("DO_CODE") & ""
                        txtDoctor.Value = hidDocCode.Value
                        btGenerateVisit_ServerClick(sender, e)
                    End If
                End If
                Dim dtLines As DataTable = NewLineTable()
                For Each dr As DataRow In dtHeld.Rows
                    If NewLine(dtLines, dr)("PK") = "Y" Then hidPackage.Value = dr("PrPkcode")
                Next
                RptProcedReq.DataSource = dtLines
                RptProcedReq.DataBind()
                CalculateSummaryAmount()
                Me.ViewState("HoldSlno") = hdnHoldSlno.Value
                hdnHoldSlno.Value = ""
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>Cancels the open saved bill with the remarks entered (DivCancel), for a user with the cancel right; the bill then shows "Cancelled".</summary>
    Protected Sub btDeleteBill_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btDeleteBill.ServerClick
        Try
            If hdncancelRights.Value <> "Y" Then
                _genfun.RunScript(Me, "ShowError('Warning','You have no right to cancel a bill');", True)
            ElseIf txtCancelRemarks.Value.Trim() = "" Then
                _genfun.RunScript(Me, "ShowError('Warning','Enter the reason for cancellation');", True)
            ElseIf Not CheckLock(hdbmcslno.Value) OrElse Not _billingBLL.CancelBill(hdbmcslno.Value, userCode, txtCancelRemarks.Value.Trim()) Then
                _genfun.RunScript(Me, "ShowError('Warning','The bill cannot be cancelled');", True)
            Else
                LoadBilledDeatils(hdbmcslno.Value)
                _genfun.RunScript(Me, "ShowError('Information','Bill cancelled');", True)
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>Releases the user's own lock on the open saved bill; a bill locked by another user keeps its lock.</summary>
    Protected Sub btnReleaseLock_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnReleaseLock.ServerClick
        Try
            If hdbmcslno.Value <> "" AndAlso CheckLock(hdbmcslno.Value) AndAlso _billingBLL.ReleaseBillLock(hdbmcslno.Value, userCode) Then
                _genfun.RunScript(Me, "ShowError('Information','Lock released');", True)
            Else
                _genfun.RunScript(Me, "ShowError('Warning','The bill has no lock of yours');", True)
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

End Class
