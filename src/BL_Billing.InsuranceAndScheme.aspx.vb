Imports System.Data
Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.Core
Imports System.IO
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Services
Imports System.Text
Imports System.Text.RegularExpressions

Partial Class BL_Billing
    Inherits System.Web.UI.Page

    Public Sub PaymentModeSetting(Optional ByRef ipop As String = "")
        Try
            If hdfrom.Value = "op" Then
                If hfOpCredit.Value = "Y" Then
                    ddlBill.SelectedValue = "O"
                Else
                    ddlBill.SelectedIndex = 0
                    ddlBill.Enabled = True
                End If
                ipop = "op"
                lblBillMode.InnerText = "OP"
            Else
                If Request("Cmodule") = "NS" Or Request("module") = "NS" Then
                    If hfIpcredittype.Value = "Y" Then
                        ddlBill.SelectedValue = "I"
                        ddlBill.Enabled = False
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                ElseIf Request("Cmodule") = "LR" Or Request("module") = "LR" Then
                    ' With an IP number but no IP credit, the selection is left unchanged.
                    If ipno <> "" Then
                        If hfIpcredittype.Value = "Y" Then
                            ddlBill.SelectedValue = "I"
                            ddlBill.Enabled = False
                        End If

                    ElseIf hfOpCredit.Value = "Y" Then
                        ddlBill.SelectedValue = "O"
                        ddlBill.Enabled = False
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                Else
                    Dim dtpatientpayment As DataTable
                    Dim ObjPharmacyBll As New Cylaza.Mediware.CAS.Domain.PharmacyBLL
                    ' Fetch Payment type from last Bill
                    dtpatientpayment = ObjPharmacyBll.GetPaymentModeForPatient(txtPatientID.Value, hidinsslno.Value, lblBillMode.InnerText, hidPatientType.Value, "LB")
                    ' A last-bill payment type missing from the list falls back to the first item.
                    ' A credit (R) last bill with a scheme also restores its scheme and customer.
                    If dtpatientpayment.Rows.Count > 0 Then

                        Dim pmnt As String = dtpatientpayment.Rows(0).Item("Paytype").ToString
                        If Not IsNothing(ddlBill.Items.FindByValue(pmnt)) Then
                            ddlBill.SelectedValue = pmnt
                        Else
                            ddlBill.SelectedIndex = 0

                        End If
                        ' Set scheme code & customer 
                        If pmnt = "R" And dtpatientpayment.Rows(0).Item("Sc_Code").ToString <> "" Then
                            txtScheme.Value = dtpatientpayment.Rows(0).Item("Scc_Desc").ToString
                            hfSchemeCode.Value = dtpatientpayment.Rows(0).Item("Sc_Code").ToString
                            txtCustomer.Value = dtpatientpayment.Rows(0).Item("Cuc_Name").ToString
                            hidCustCode.Value = dtpatientpayment.Rows(0).Item("Cu_Code").ToString
                        End If

                    ElseIf hfptPymentType.Value = "R" Then
                        If hfCreditType.Value = "Y" Then
                            ddlBill.SelectedValue = "R"
                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If

                    ElseIf hfptPymentType.Value = "C" Then
                        If hfCashType.Value = "Y" Then
                            ddlBill.SelectedValue = "C"
                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If

                    ElseIf hfptPymentType.Value = "M" Then
                        If hfCompliType.Value = "Y" Then
                            ddlBill.SelectedValue = "M"
                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If

                    ElseIf hfptPymentType.Value = "I" Then
                        If hfIpcredittype.Value = "Y" Then
                            ddlBill.SelectedValue = "I"

                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If
                    ElseIf hfptPymentType.Value = "O" Then
                        If hfOpCredit.Value = "Y" Then
                            ddlBill.SelectedValue = "O"
                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If
                    End If
                End If
            End If
            ' Keeps the hidden payment type in step with the list, whichever branch set it.
            hfptPymentType.Value = ddlBill.SelectedValue

        Catch ex As Exception
            ' Any failure is logged, and the list keeps whatever value it had reached.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Unticks a pending-prescription header when its date, read as dd/MM/yyyy, is later than the
    ''' bill date, so that header starts unticked.
    ''' </summary>
    Protected Sub rptPendingHead_ItemDataBound(sender As Object, e As RepeaterItemEventArgs) Handles rptPendingHead.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then

            Dim hidPrddate As String = CType(e.Item.FindControl("hidPrddate"), HtmlInputHidden).Value
            Dim dtPrescDt As New Date
            Dim dtBillDt As New Date
            _genfun.ConvertToDate(hidPrddate, dtPrescDt, "dd/MM/yyyy")
            _genfun.ConvertToDate(lblBillDate.InnerText, dtBillDt, "dd/MM/yyyy")
            If dtPrescDt > dtBillDt Then
                CType(e.Item.FindControl("chkAllitem"), HtmlInputCheckBox).Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies a tax that has just been set on line hfindex to every other line with the same
    ''' procedure code, then works out each such line's tax and cess again. Does nothing unless
    ''' hidTaxReqd is Y.
    ''' </summary>
    Public Sub TaxSplitting(desc As String, txCode As String, pdCode As String, txPer As Decimal, cessPer As Decimal)
        If hidTaxReqd.Value = "Y" Then
            For i As Integer = 0 To RptProcedReq.Items.Count - 1
                Dim ri As RepeaterItem = RptProcedReq.Items(i)
                ' Val(hfindex) - 1 is the zero-based index of the line the tax came from, which
                ' btGetTax_ServerClick has already filled in, so that line is skipped here.
                If i <> Val(hfindex.Value) - 1 And pdCode = CType(ri.FindControl("hidProcdreCode"), HtmlInputHidden).Value Then
                    CType(ri.FindControl("lblTax"), HtmlInputText).Value = desc
                    CType(ri.FindControl("hidTax"), HtmlInputHidden).Value = desc
                    CType(ri.FindControl("hidTaxCode"), HtmlInputHidden).Value = txCode
                    CType(ri.FindControl("hidSalesperc"), HtmlInputHidden).Value = txPer
                    CType(ri.FindControl("hidCessper"), HtmlInputHidden).Value = cessPer
                    ' Amounts are displayed with thousands separators, so commas are stripped
                    ' before Val.
                    Dim netitem As Double = Val(CType(ri.FindControl("lblnetItem"), Label).Text.Replace(",", ""))
                    Dim discountamount As Double = Val(CType(ri.FindControl("lbldiscamt"), HtmlInputText).Value.Replace(",", ""))
                    ' Net plus discount gives the amount before discount: a net of 900 with a
                    ' discount of 100 gives 1000.
                    Dim netItemDisc As Double = netitem + discountamount
                    Dim taxPercn As Double = Val(CType(ri.FindControl("hidSalesperc"), HtmlInputHidden).Value.Replace(",", ""))
                    Dim taxCess As Double = Val(CType(ri.FindControl("hidCessper"), HtmlInputHidden).Value.Replace(",", ""))
                    Dim taxamt As Double = 0
                    Dim cessAmt As Double = 0
                    ' With tax at 5% and cess at 1%, tax on net gives 45 and 9; otherwise it gives
                    ' 50 and 10. Cess is charged only when the tax comes out above zero.
                    If hidTaxOnNet.Value = "Y" Then
                        taxamt = netitem * taxPercn / 100
                        If taxamt > 0 Then
                            cessAmt = netitem * taxCess / 100
                        End If
                    Else
                        taxamt = netItemDisc * taxPercn / 100
                        If taxamt > 0 Then
                            cessAmt = netItemDisc * taxCess / 100
                        End If
                    End If
                    ' V rounds both amounts to decimalCount places. Y rounds only the tax and then
                    ' makes its last digit even by adding one unit: with two places 45.67 is 4567
                    ' units, which is odd, so it becomes 45.68, while 45.66 stays.
                    If hidMhcGst.Value = "V" Then
                        taxamt = Math.Round(taxamt, decimalCount)
                        cessAmt = Math.Round(cessAmt, decimalCount)
                    ElseIf hidMhcGst.Value = "Y" Then
                        taxamt = Math.Round(taxamt, decimalCount)
                        If Math.Round(taxamt * (10 ^ decimalCount)) Mod 2 <> 0 Then
                            taxamt = taxamt + (1 / (10 ^ decimalCount))
                        End If
                    End If
                    ' Label and hidden copies are both written, formatted to hidDecimal places,
                    ' which may differ from the decimalCount used in rounding.
                    CType(ri.FindControl("lblTaxAmt"), Label).Text = FormatNumber(taxamt, Val(hidDecimal.Value))
                    CType(ri.FindControl("hidtaxamt"), HtmlInputHidden).Value = FormatNumber(taxamt, Val(hidDecimal.Value))
                    CType(ri.FindControl("lblCessAmt"), Label).Text = FormatNumber(cessAmt, Val(hidDecimal.Value))
                    CType(ri.FindControl("hidCessAmt"), HtmlInputHidden).Value = FormatNumber(cessAmt, Val(hidDecimal.Value))
                End If
                ' Runs for every line, not only for those whose tax changed.
                CheckInsurance("R", i, "Y")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Page method called from the browser. Returns msg from the cash-limit check on the values in
    ''' paramData. When cash is Nothing no msg key is returned at all, and a missing key or any
    ''' failure gives an empty msg.
    ''' </summary>
    <WebMethod()>
    Public Shared Function CheckCashlimit(paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim dicRes As New Dictionary(Of String, String)
        Dim _genfun As New GenFunction
        Try
            If Not IsNothing(paramData("cash")) Then
                Dim msg As String = ""
                Dim ObjIPAdmissionBll As New Cylaza.Mediware.CAS.Domain.IPAdmissionBLL
                msg = ObjIPAdmissionBll.CheckCashLimit(paramData("cash"), "B", paramData("ipno"), paramData("hocode"), paramData("prevcash"))
                dicRes.Add("msg", msg)
            End If
            Return dicRes
        Catch ex As Exception
            dicRes.Add("msg", "")
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
            Return dicRes
        End Try
    End Function

    <WebMethod()>
    Public Shared Function PatientCreditLimitChecking(paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim dicRes As New Dictionary(Of String, String)
        Dim dtVisitDate As New Date
        Dim ObjOpBill As New Cylaza.Mediware.CAS.Domain.OPBillBLL
        Dim CusCode As String
        Dim CreditAmount As Double
        Dim ptNo As String
        Dim message As String = ""
        Dim _genfun As New GenFunction

        ptNo = paramData("ptno")
        _genfun.ConvertToDate(paramData("visitdate"), dtVisitDate, "dd/MM/yyyy")
        CusCode = paramData("cucode")
        CreditAmount = Convert.ToDouble(paramData("cramount"))
        Dim prvCredit As Double = Convert.ToDouble(paramData("prvCramount"))
        Try
            message = ObjOpBill.PatientCreditLimitChecking(ptNo, CusCode, dtVisitDate, CreditAmount, prvCredit)

            dicRes.Add("success", "True")
            dicRes.Add("msg", message)
            Return dicRes
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
            dicRes.Add("success", "True")
            dicRes.Add("msg", ex.Message)
            Return dicRes
        End Try

    End Function

    ''' <summary>
    ''' Page method deleting a held bill. success holds True or False as text, and is also False on
    ''' any exception.
    ''' </summary>
    <WebMethod()>
    Public Shared Function DeleteHoldDetails(holdslno As String, ptno As String) As Dictionary(Of String, String)
        Dim dicRes As New Dictionary(Of String, String)
        Dim _genfun As New GenFunction
        Dim ObjBilling As New Cylaza.Mediware.CAS.Domain.BillingBLL
        Try

            If ObjBilling.DeleteHoldBillDetails(holdslno, ptno) Then
                dicRes.Add("success", True)
            Else
                dicRes.Add("success", False)
            End If

            Return dicRes
        Catch ex As Exception
            dicRes.Add("success", False)
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
            Return dicRes
        End Try
    End Function

    Public Function IsEmail(ByVal email As String) As Boolean
        Static emailExpression As New Regex("^[_a-z0-9-]+(\.[_a-z0-9-]+)*@[a-z0-9-]+(\.[a-z0-9-]+)*(\.[a-z]{2,4})$", RegexOptions.IgnoreCase)
        Return emailExpression.IsMatch(email)
    End Function

    ''' <summary>
    ''' Page method returning the insurance company, scheme and referring-hospital codes and names
    ''' for customer custcode, taken from the first row found. With no row or an error, all five
    ''' keys come back empty, so the caller always sees the same keys.
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetCustomerInsurance(paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim reslt As New Dictionary(Of String, String)
        Dim _genfun As New GenFunction
        Dim dtCus As DataTable
        Try
            Dim cuCode As String
            cuCode = paramData("custcode")
            dtCus = New Cylaza.Mediware.CAS.Domain.BillingBLL().GetInsuredCustomer(cuCode)
            If dtCus.Rows.Count > 0 Then
                reslt.Add("insCompany", dtCus.Rows(0)("CUC_INSURANCE").ToString)
                reslt.Add("sccode", dtCus.Rows(0)("SC_CODE").ToString)
                reslt.Add("SchemeDesc", dtCus.Rows(0)("SCC_DESC").ToString)
                reslt.Add("RefHospCode", dtCus.Rows(0)("RH_CODE").ToString)
                reslt.Add("RefHospital", dtCus.Rows(0)("RHC_DESC").ToString)
            Else
                reslt.Add("insCompany", "")
                reslt.Add("sccode", "")
                reslt.Add("SchemeDesc", "")
                reslt.Add("RefHospCode", "")
                reslt.Add("RefHospital", "")
            End If


            Return reslt
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
            reslt.Add("insCompany", "")
            reslt.Add("sccode", "")
            reslt.Add("SchemeDesc", "")
            reslt.Add("RefHospCode", "")
            reslt.Add("RefHospital", "")
            Return reslt
        End Try
    End Function


    ''' <summary>
    ''' Opens the insurance list. For a credit (R) bill with no patient ID, a session number goes
    ''' into hfInNo: the active one is reused when the same customer is still active, otherwise a
    ''' new one is made. The list is then bound, the popup opened when there is something to show,
    ''' and the credit limit refreshed.
    ''' </summary>
    Protected Sub btnInsurance_ServerClick(sender As Object, e As EventArgs) Handles btnInsurance.ServerClick
        Try
            Dim insrt As String = ""
            If txtPatientID.Value = "" And hidCustCode.Value <> "" And ddlBill.SelectedValue = "R" Then
                If hfActiveCustomer.Value = hidCustCode.Value Then
                    hfInNo.Value = hfActiveUniqueNo.Value
                Else
                    Dim dtPH As DateTime = DateTime.Now
                    ' Appends a random number from 1 to 1499, padded to four digits, to the
                    ' yyMMddHHmmss timestamp; a random 37 gives the 12-digit timestamp followed by
                    ' 0037, 16 characters in all.
                    insrt = dtPH.ToString("yyMMddHHmmss") + New Random().Next(1, 1500).ToString().PadLeft(4, "0")
                    hfInNo.Value = insrt.Trim()
                End If
            ElseIf txtPatientID.Value = "" And hidCustCode.Value = "" And ddlBill.SelectedValue = "R" Then
                Dim dtPH As DateTime = DateTime.Now
                insrt = dtPH.ToString("yyMMddHHmmss") + New Random().Next(1, 1500).ToString().PadLeft(4, "0")
                hfInNo.Value = insrt.Trim()
            End If
            GetInsurancelist(txtPatientID.Value, Session("HoCode"))

            ' An R bill opens the popup even with an empty list.
            If rptinsurancelist.Items.Count > 0 Or ddlBill.SelectedValue = "R" Then
                _genfun.RunScript(Me, "Insurance();", True)
                btnInsurance.Disabled = False
            End If
            GetCreditLimit()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub

    Private Sub GetInsurancelist(ptno As String, mhcode As String, Optional flag As Boolean = False, Optional cuCode As String = "", Optional insslno As String = "")
        Dim ObjPharmacyBll As New Cylaza.Mediware.CAS.Domain.PharmacyBLL
        Dim dtinsurance As DataTable
        Dim InsuranceListOpen As Boolean = False
        dtinsurance = ObjPharmacyBll.GetInsuranceList(ptno, mhcode, hfInNo.Value, insslno, "", "")
        If dtinsurance.Rows.Count > 0 Then
            rptinsurancelist.DataSource = dtinsurance
            rptinsurancelist.DataBind()

            With rptinsurancelist
                For i As Integer = 0 To rptinsurancelist.Items.Count - 1
                    If hidinsslno.Value <> "" Then
                        If ddlBill.SelectedValue <> "O" And ddlBill.SelectedValue <> "I" Then
                            If CType(.Items(i).FindControl("hdninsslno1"), HtmlInputHidden).Value = hidinsslno.Value And flag = False Then
                                CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Checked = True
                                InsuranceListOpen = True
                            Else
                                CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Checked = False
                            End If
                            btnInsurence.Disabled = False
                        Else
                            If CType(.Items(i).FindControl("hdninsslno1"), HtmlInputHidden).Value = hidinsslno.Value Then

                                CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Checked = True
                                InsuranceListOpen = True
                            Else
                                CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Checked = False
                            End If
                            CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Disabled = True
                            btnInsurence.Disabled = True
                        End If
                    Else
                        If ddlBill.SelectedValue = "O" Or ddlBill.SelectedValue = "I" Then
                            If CType(.Items(i).FindControl("hdninsslno1"), HtmlInputHidden).Value = hidinsslno.Value Then
                                CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Checked = True
                                InsuranceListOpen = True
                            Else
                                CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Checked = False
                            End If
                            CType(.Items(i).FindControl("chkSelect"), HtmlInputCheckBox).Disabled = True
                            btnInsurence.Disabled = True
                        End If
                    End If

                Next

            End With
            If InsuranceListOpen Then
                _genfun.RunScript(Me, "$('#chkScheme').prop('checked', true);", True)
            Else
                _genfun.RunScript(Me, "$('#chkScheme').prop('checked', false);", True)
            End If
        Else
            _genfun.RunScript(Me, "$('#chkScheme').prop('checked', false);", True)
            rptinsurancelist.DataSource = Nothing
            rptinsurancelist.DataBind()
            If ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Or txtPatientID.Value = "" Or ddlBill.SelectedValue = "I" Or ddlBill.SelectedValue = "O" Then
                _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
            Else
                ' For R the select button is enabled too, both in the browser and server-side.
                If ddlBill.SelectedValue = "R" Then
                    _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','visible');$('#lblInsuranceDetl').css('width', '62.2%');", True)
                    _genfun.RunScript(Me, "  $('#btnInsurence').prop('disabled', false);", True)
                    btnInsurance.Disabled = False
                Else
                    _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','visible');$('#lblInsuranceDetl').css('width', '62.2%');", True)
                End If
            End If
        End If
        ' Any R bill ends with the select button enabled, overriding the disables applied in the
        ' loop above.
        If ddlBill.SelectedValue = "R" Then
            _genfun.RunScript(Me, "  $('#btnInsurence').prop('disabled', false);", True)
            btnInsurence.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checks insurance again for each line whose hidRemovd is not 1, so removed lines are skipped.
    ''' Package bills (hidPackage set) use P and others use I.
    ''' </summary>
    Protected Sub btnChangeScheme_ServerClick(sender As Object, e As EventArgs) Handles btnChangeScheme.ServerClick
        Try
            For i As Integer = 0 To RptProcedReq.Items.Count - 1
                If CType(RptProcedReq.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value <> 1 Then
                    CheckInsurance(IIf(hidPackage.Value = "", "I", "P"), i, "N")
                End If
            Next
            txtDoctor.Focus()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The scheme named in txtScheme (its code or description) becomes the bill's, or an empty box
    ''' takes the scheme off; every line is then checked again under it.
    ''' </summary>
    Protected Sub btnScheme_ServerClick(sender As Object, e As EventArgs) Handles btnScheme.ServerClick
        Try
            If txtScheme.Value.Trim = "" Then
                hfSchemeCode.Value = ""
            Else
                Dim dtScheme As DataTable = _billingBLL.GetScheme(txtScheme.Value, hfmhcode.Value)
                ' An unknown scheme shows a warning and leaves the current scheme and the lines
                ' unchanged.
                If dtScheme.Rows.Count = 0 Then
                    _genfun.RunScript(Me, "ShowError('Warning','No such scheme.');", False)
                    Exit Sub
                End If
                hfSchemeCode.Value = dtScheme.Rows(0)("SC_CODE").ToString
                txtScheme.Value = dtScheme.Rows(0)("SCC_DESC").ToString
            End If
            ' hidScheme and the tick follow hfSchemeCode before the lines are checked again.
            hidScheme.Value = hfSchemeCode.Value
            chkScheme.Checked = hfSchemeCode.Value <> ""
            btnChangeScheme_ServerClick(sender, e)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows what the bill's scheme gives: each line's cover, co-payment and deduction as the
    ''' insurance check worked them out, and the bill's totals of them.
    ''' </summary>
    Protected Sub btSchemeDetails_ServerClick(sender As Object, e As EventArgs) Handles btSchemeDetails.ServerClick
        Try
            If hfSchemeCode.Value = "" Then
                _genfun.RunScript(Me, "ShowError('Warning','The bill has no scheme.');", False)
                Exit Sub
            End If
            ' Only the procedure description is HTML-encoded; the other cells are the boxes'
            ' values as they stand. The finished HTML goes through JavaScriptStringEncode, so
            ' quotes in it cannot end the script string.
            Dim sb As New StringBuilder("<table><tr><th>Procedure</th><th>Covered</th><th>Co-pay %</th><th>Co-payment</th><th>Deduction</th></tr>")
            For Each item As RepeaterItem In RptProcedReq.Items
                ' Removed lines (hidRemovd 1) are left out of the table.
                If CType(item.FindControl("hidRemovd"), HtmlInputHidden).Value <> 1 Then
                    sb.Append("<tr><td>" & HttpUtility.HtmlEncode(CType(item.FindControl("tddesc"), HtmlTableCell).InnerText.Trim) & "</td><td>" & IIf(CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked, "Yes", "No") & "</td><td>" & CType(item.FindControl("lblCopayperc"), HtmlInputText).Value & "</td><td>" & CType(item.FindControl("lblcopayamt"), HtmlInputText).Value & "</td><td>" & CType(item.FindControl("lblDeduct"), HtmlInputText).Value & "</td></tr>")
                End If
            Next
            sb.Append("</table>Covered " & lblCreditAmount.InnerText & ", co-payment " & lblCoPayment.InnerText & ", deduction " & lblDuduct.InnerText)
            _genfun.RunScript(Me, "ShowError('" & HttpUtility.JavaScriptStringEncode(txtScheme.Value) & "','" & HttpUtility.JavaScriptStringEncode(sb.ToString) & "');", False)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The insurance ticked in the insurance list becomes the bill's: its serial, scheme, customer,
    ''' co-payment and deduction. The list is bound again with it ticked, every line is checked
    ''' again under it, and the customer's credit limit is shown.
    ''' </summary>
    Protected Sub btnInsSelect_ServerClick(sender As Object, e As EventArgs) Handles btnInsSelect.ServerClick
        Try
            Dim insslno As String = ""
            ' When several rows are ticked, the last one wins.
            For Each item As RepeaterItem In rptinsurancelist.Items
                If CType(item.FindControl("chkSelect"), HtmlInputCheckBox).Checked Then insslno = CType(item.FindControl("hdninsslno1"), HtmlInputHidden).Value
            Next
            Dim dtins As DataTable = New Cylaza.Mediware.CAS.Domain.PharmacyBLL().GetInsuranceList(txtPatientID.Value, Session("HoCode"), hfInNo.Value, insslno, "", "")
            ' No tick, or a serial the list no longer returns, only shows a warning; nothing on
            ' the bill changes.
            If insslno = "" Or dtins.Rows.Count = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Select an insurance.');", False)
                Exit Sub
            End If
            hidinsslno.Value = insslno
            hfinsslno.Value = insslno
            hfSchemeCode.Value = dtins.Rows(0)("SC_CODE").ToString
            txtScheme.Value = dtins.Rows(0)("SCC_DESC").ToString
            chkScheme.Checked = hfSchemeCode.Value <> ""
            hidCustCode.Value = dtins.Rows(0)("CU_CODE").ToString
            txtCustomer.Value = dtins.Rows(0)("CUC_NAME").ToString
            hfcopabased.Value = dtins.Rows(0)("COPAY_BASEDON").ToString
            ' The co-pay percentage comes from the IP or the OP column, chosen by the bill mode.
            hfcopay.Value = dtins.Rows(0)(IIf(lblBillMode.InnerText = "IP", "INS_IPCOPAYPER", "INS_OPCOPAYPER")).ToString
            hfdeductperc.Value = dtins.Rows(0)("OPN_PRODEDUCTPER").ToString
            hfDeductamt.Value = dtins.Rows(0)("OPN_PRODEDUCTAMT").ToString
            ' Order matters: the list is rebound to show the new tick, the lines are checked again
            ' under the new scheme, and only then is the credit limit read.
            GetInsurancelist(txtPatientID.Value, Session("HoCode"))
            btnChangeScheme_ServerClick(sender, e)
            GetCreditLimit()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The bill's credit amount checked against the customer's credit limit
    ''' (PatientCreditLimitChecking): a warning when it goes over, and the limit and what is left
    ''' of it shown.
    ''' </summary>
    Protected Sub btCreditlimit_Click(sender As Object, e As EventArgs) Handles btCreditlimit.Click
        Try
            ' Calls the page method directly. Val returns 0 for an empty or non-numeric label, so
            ' an empty bill checks a credit of 0, and any exception from bad input lands in the
            ' Catch below.
            Dim dicRes As Dictionary(Of String, String) = PatientCreditLimitChecking(New Dictionary(Of String, String) From {
                {"ptno", txtPatientID.Value}, {"visitdate", lblBillDate.InnerText}, {"cucode", hidCustCode.Value},
                {"cramount", Val(lblCreditAmount.InnerText.Replace(",", "")).ToString}, {"prvCramount", Val(hidPrevCredit.Value).ToString}})
            ' Only a non-empty msg is shown; on failure msg holds the exception text, which is
            ' then shown as the warning.
            If dicRes("msg") <> "" Then
                _genfun.RunScript(Me, "ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(dicRes("msg")) & "');", False)
            End If
            GetCreditLimit()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' A change of bill type: the customer box becomes the complimentary type (M), a mandatory
    ''' customer (R) or is cleared and locked; every line is priced again under the new type, and
    ''' the credit limit and control states follow.
    ''' </summary>
    Protected Sub ddlBill_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlBill.SelectedIndexChanged
        Try
            ' M and R need a customer, so the box is enabled and marked Mandatory. Other types
            ' clear and lock it and drop the customer code.
            If ddlBill.SelectedValue = "M" Or ddlBill.SelectedValue = "R" Then
                lblCustomer.Text = IIf(ddlBill.SelectedValue = "M", "Compli.Type", "Customer")
                txtCustomer.Disabled = False
                txtCustomer.Attributes.Add("class", "Mandatory")
            Else
                lblCustomer.Text = "Customer"
                txtCustomer.Attributes.Add("class", " ")
                txtCustomer.Disabled = True
                txtCustomer.Value = ""
                hidCustCode.Value = ""
            End If
            ' hfptPymentType is updated before the lines are checked again.
            hfptPymentType.Value = ddlBill.SelectedValue
            For i As Integer = 0 To RptProcedReq.Items.Count - 1
                If CType(RptProcedReq.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value <> 1 Then
                    CheckInsurance(IIf(hidPackage.Value = "", "I", "P"), i, "N")
                End If
            Next
            GetCreditLimit()
            ' Runs after repricing, so control states reflect the new type; C or M, for instance,
            ' hides the co-payment fields.
            DisableControlsOnLoad()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Line hfindex (1-based) takes the tax whose code was typed in its tax box (GetTax): its
    ''' description, code, sale and cess percentages; TaxSplitting then copies that tax to the other
    ''' lines of the same procedure and prices the lines again. An unknown code is refused, and the
    ''' line keeps its tax.
    ''' </summary>
    Protected Sub btGetTax_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btGetTax.ServerClick
        Try
            ' hfindex is 1-based. An empty or zero value makes the index -1, and the exception is
            ' logged with nothing changed.
            Dim ri As RepeaterItem = RptProcedReq.Items(Val(hfindex.Value) - 1)
            Dim dtTax As DataTable = _billingBLL.GetTax(CType(ri.FindControl("lblTax"), HtmlInputText).Value.Trim)
            If dtTax.Rows.Count = 0 Then
                ' An unknown code puts back the previous description from hidTax.
                CType(ri.FindControl("lblTax"), HtmlInputText).Value = CType(ri.FindControl("hidTax"), HtmlInputHidden).Value
                _genfun.RunScript(Me, "ShowError('Warning','No such tax');", False)
                Exit Sub
            End If
            CType(ri.FindControl("lblTax"), HtmlInputText).Value = dtTax.Rows(0)("TXC_DESC").ToString
            CType(ri.FindControl("hidTax"), HtmlInputHidden).Value = dtTax.Rows(0)("TXC_DESC").ToString
            CType(ri.FindControl("hidTaxCode"), HtmlInputHidden).Value = dtTax.Rows(0)("TX_CODE").ToString
            CType(ri.FindControl("hidSalesperc"), HtmlInputHidden).Value = dtTax.Rows(0)("TXN_SALEPER").ToString
            CType(ri.FindControl("hidCessper"), HtmlInputHidden).Value = dtTax.Rows(0)("Txn_Cessper").ToString
            ' Percentages are stripped of commas and parsed with Val before TaxSplitting, which
            ' skips this line itself.
            TaxSplitting(CType(ri.FindControl("hidTax"), HtmlInputHidden).Value, CType(ri.FindControl("hidTaxCode"), HtmlInputHidden).Value, CType(ri.FindControl("hidProcdreCode"), HtmlInputHidden).Value, Val(CType(ri.FindControl("hidSalesperc"), HtmlInputHidden).Value.Replace(",", "")), Val(CType(ri.FindControl("hidCessper"), HtmlInputHidden).Value.Replace(",", "")))
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl & "", ex, "", "")
        End Try
    End Sub

End Class
