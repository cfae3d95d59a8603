' Fills the billing page's patient header from a patient number and sets up the bill to match.
' Loadpatient asks BillingBLL for the admission status and patient details, copies them into text
' boxes and hidden fields, picks IP or OP bill mode, and then loads co-payment, insurance,
' customer and tax-required settings for that mode. LoadProcedure reads procedure rows, totals
' their net amounts, binds them to the repeater and then calls Loadpatient for the patient on the
' first row. Several hidden fields (hidPackage, hidCustCode, hidinsslno) are read before this code
' writes them, so values already set earlier in the request change the result. Both methods log
' any exception and return without rethrowing, which can leave the page partly filled.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Reflection
Imports Microsoft.VisualBasic
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Class BL_Billing
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Builds the patient header for ptno. The ipno that finally decides IP or OP mode is looked up
    ''' again from the patient row further down, not taken from the argument. When no patient row is
    ''' found, the form-filling block is skipped, but bill number generation, insurance, customer
    ''' and tax settings still run.
    ''' </summary>
    Private Sub Loadpatient(ByVal ptno As String, Optional ByVal ipno As String = "")
        Try
            Dim _billingBLL As New BillingBLL
            Dim dtPtInfo As DataTable
            Dim dtInsurance As DataTable

            Dim strIpFlag As String = ""
            ' billDate is parsed from the bill date label here because the co-payment queries
            ' below need it as a Date.
            _genfun.ConvertToDate(lblBillDate.InnerText, billDate, "dd/MM/yyyy")
            strIpFlag = _billingBLL.CheckPatientAdmittedStatus(ptno)

            ipno = strIpFlag
            Dim strCreditPayTypeViaParam As String = ""
            ' An "N" result means the patient is not admitted, so ipno is cleared. Any other
            ' result is kept in ipno until the later IP number lookup replaces it.
            If strIpFlag = "N" Then
                ipno = "" 'to avoid Ipno in PD process billing
            Else
                ipno = ipno
            End If

            ' Only the first row of the result is read from here on.
            dtPtInfo = _billingBLL.BL_Patientinfo(ptno, ipno, False, Session("HoCode"))
            If dtPtInfo.Rows.Count > 0 Then
                Dim dtOpParam As DataTable
                dtOpParam = _billingBLL.GetVisitReqFromOpparm()
                ' Staff billing needs both the employee id and the employee name. The staff
                ' customer is then copied in, and its non-empty customer code stops the patient's
                ' own customer from being loaded further down.
                If Not dtPtInfo.Rows(0).Item("Ptc_Empid").ToString = "" And Not dtPtInfo.Rows(0).Item("Empname").ToString = "" Then
                    chkStaff.Checked = True

                    txtStaff.Value = dtPtInfo.Rows(0).Item("Empname").ToString
                    hidStaff.Value = dtPtInfo.Rows(0).Item("Ptc_Empid").ToString
                    txtCustomer.Value = hidStaffCust.Value
                    hidCustCode.Value = hidStaffCucode.Value
                Else
                    chkStaff.Checked = False
                    txtStaff.Value = ""
                    hidStaff.Value = ""
                End If
                txtPatientID.Value = ptno
                hidPatientID.Value = txtPatientID.Value
                txtPatientID.Disabled = True
                txtSalutation.Value = dtPtInfo.Rows(0).Item("SAC_ALIAS").ToString
                hidSalutation.Value = dtPtInfo.Rows(0).Item("sa_code").ToString
                txtPatientName.Value = dtPtInfo.Rows(0).Item("ptc_ptname").ToString
                ' The advance is reset to zero for each patient load, shown with decimalCount
                ' decimals.
                hidadvance.Value = 0
                lblAdvance.InnerText = FormatNumber(0, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                If dtOpParam.Rows.Count > 0 Then
                    If dtOpParam.Rows(0).Item("opc_newregtype").ToString = "C" Then
                        txtAddress1.Value = dtPtInfo.Rows(0).Item("ptc_loadd1").ToString
                        txtAddress2.Value = dtPtInfo.Rows(0).Item("ptc_loadd2").ToString
                    Else
                        txtAddress1.Value = dtPtInfo.Rows(0).Item("ptc_loadd3").ToString
                        txtAddress2.Value = dtPtInfo.Rows(0).Item("ptc_loadd4").ToString
                    End If
                Else
                    txtAddress1.Value = dtPtInfo.Rows(0).Item("ptc_loadd1").ToString
                    txtAddress2.Value = dtPtInfo.Rows(0).Item("ptc_loadd2").ToString
                End If
                txtMobile.Value = dtPtInfo.Rows(0).Item("ptc_mobile").ToString
                cmbGender.SelectedValue = dtPtInfo.Rows(0).Item("ptc_sex").ToString
                txtEmail.Value = dtPtInfo.Rows(0).Item("ptc_Email").ToString
                ' When a date of birth is stored, the age is worked out from it. A birth date
                ' equal to today only sets days to "1" and leaves years and months as they were.
                ' With no date of birth, the stored year, month and day ages are shown instead.
                If Not IsDBNull(dtPtInfo.Rows(0).Item("ptd_dob")) Then '(if visit day is 0 and patient date of birth on same day the day will be shown as 30 based on previous logic)
                    Dim dtAge As DataTable
                    Dim dobDate As Date

                    _genfun.ConvertToDate(dtPtInfo.Rows(0).Item("ptd_dob"), dobDate, "dd/MM/yyyy")
                    If dobDate = Date.Today Then
                        txtDays.Value = "1"
                    Else
                        dtAge = _billingBLL.GetAgeDetails(dobDate)
                        If dtAge.Rows.Count > 0 Then
                            txtAge.Value = dtAge.Rows(0).Item("YEARS").ToString
                            txtMonths.Value = dtAge.Rows(0).Item("MONTHS").ToString
                            txtDays.Value = dtAge.Rows(0).Item("DAYS").ToString

                        End If
                    End If
                Else
                    txtAge.Value = dtPtInfo.Rows(0).Item("ptn_yearage").ToString
                    txtMonths.Value = dtPtInfo.Rows(0).Item("ptn_monthage").ToString
                    txtDays.Value = dtPtInfo.Rows(0).Item("ptn_dayage").ToString
                End If
                txtNationality.Value = dtPtInfo.Rows(0).Item("ptc_nationality").ToString
                hidNationality.Value = dtPtInfo.Rows(0).Item("ptc_nationality").ToString
                txtPatientType.Value = dtPtInfo.Rows(0).Item("PTC_DESC").ToString
                hidPatientType.Value = dtPtInfo.Rows(0).Item("pt_code").ToString
                hidInhouse.Value = dtPtInfo.Rows(0).Item("Ptc_Inhouse").ToString
                ' IIf turns a DBNull donor value into an empty string, so the hidden field never
                ' receives DBNull.
                hdnDonor.Value = IIf(IsDBNull(dtPtInfo.Rows(0).Item("DONOR")), "", dtPtInfo.Rows(0).Item("DONOR"))

                ' The scheme from the patient row is used only when no insurance serial is
                ' present. In IP mode it is overwritten further down whatever this check finds.
                If IsDBNull(dtPtInfo.Rows(0).Item("ins_slno")) Or dtPtInfo.Rows(0).Item("ins_slno").ToString = "" Then
                    txtScheme.Value = dtPtInfo.Rows(0).Item("SCC_DESC").ToString
                    hfSchemeCode.Value = dtPtInfo.Rows(0).Item("SC_CODE").ToString
                End If
                ' The package is taken from the patient row only when hidPackage is still blank. A
                ' package already set by LoadProcedure therefore stays in place.
                If hidPackage.Value.Trim = "" Then
                    txtPackage.Value = dtPtInfo.Rows(0).Item("pkc_desc").ToString
                    hidPackage.Value = dtPtInfo.Rows(0).Item("pk_code").ToString.Trim
                End If


                ' The patient's own customer is loaded only when no customer code is set yet, so a
                ' staff customer chosen above is kept.
                If hidCustCode.Value = "" Then
                    txtCustomer.Value = IIf(IsDBNull(dtPtInfo.Rows(0).Item("CUC_NAME")), "", dtPtInfo.Rows(0).Item("CUC_NAME"))
                    hidCustCode.Value = IIf(IsDBNull(dtPtInfo.Rows(0).Item("CU_CODE")), "", dtPtInfo.Rows(0).Item("CU_CODE"))
                    lblCreditlimit.Visible = True
                End If
                hfrccode.Value = IIf(IsDBNull(dtPtInfo.Rows(0).Item("rc_code")), "", dtPtInfo.Rows(0).Item("rc_code"))
                ' With no scheme code, the insured checkbox is disabled on the client through a
                ' registered script.
                If hfSchemeCode.Value = "" Then
                    _genfun.RunScript(Me, "$('input[id*=chkInsured]').attr('disabled', 'disabled');", True)
                End If

                ' When the page is opened with from=op, the doctor comes from the query string
                ' rather than from the patient's stored doctors.
                If Request("from") = "op" Then
                    txtDoctor.Value = Request("docname")
                    hidDocCode.Value = Request("doccode")
                Else
                    txtDoctor.Value = dtPtInfo.Rows(0).Item("MULTIDOCNAME").ToString
                    hidDocCode.Value = dtPtInfo.Rows(0).Item("MULTIDOCODE").ToString
                End If
                Dim ipstatus As String = "N"
                ipstatus = IIf(IsDBNull(dtPtInfo.Rows(0).Item("IPC_STATUS")), "N", dtPtInfo.Rows(0).Item("IPC_STATUS"))
                ' A discharge bill request, or any IPC_STATUS other than "N", uses the discharge
                ' IP lookup. The result, possibly empty, decides IP or OP mode below and is stored
                ' in hdipno for later postbacks.
                If (Request("from") = "disbill") Or (ipstatus <> "N") Then
                    ipno = _billingBLL.BL_FindDisIpNo(ptno)
                Else
                    ipno = _billingBLL.BL_FindIpNo(ptno)
                End If
                hdipno.Value = ipno

                If dtPtInfo.Rows(0).Item("ptc_mlc").ToString = "Y" Then
                    lblMLC.Visible = True
                Else
                    lblMLC.Visible = False
                End If

                ' IP mode applies a room category the patient was shifted to, then reloads the
                ' insurance serial and scheme from the patient row.
                If ipno <> "" Then
                    Dim strrccode As String = ""
                    Dim dtroomcat As DataTable
                    dtroomcat = Me._billingBLL.GetShiftedRoomCategory(ipno, hfmhcode.Value)
                    If dtroomcat.Rows.Count > 0 Then
                        strrccode = dtroomcat.Rows(0).Item("IPC_CURRCCODE").ToString
                    End If
                    If Not strrccode = "" Then
                        hfrccode.Value = strrccode
                    End If
                    hfinsslno.Value = IIf(IsDBNull(dtPtInfo.Rows(0).Item("ins_slno")), "", dtPtInfo.Rows(0).Item("ins_slno"))
                    hidinsslno.Value = IIf(IsDBNull(dtPtInfo.Rows(0).Item("ins_slno")), "", dtPtInfo.Rows(0).Item("ins_slno"))

                    txtScheme.Value = dtPtInfo.Rows(0).Item("SCC_DESC").ToString
                    hfSchemeCode.Value = dtPtInfo.Rows(0).Item("SC_CODE").ToString

                    lblBillMode.InnerText = "IP"
                    hdnipop.Value = "I"
                    ' With an insurance serial, IP credit type "Y" preselects bill type "I".
                    ' Otherwise the first bill type is selected and the dropdown is enabled so the
                    ' user can change it.
                    If Not hidinsslno.Value = "" Then
                        If hfIpcredittype.Value = "Y" Then
                            ddlBill.SelectedValue = "I"
                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If
                    End If
                    ' Only an exact "Y" blocks IP credit billing. DBNull or any other value stores
                    ' "N".
                    If Not IsDBNull(dtPtInfo.Rows(0).Item("BLOCKIPCREDITBL")) Then
                        If dtPtInfo.Rows(0).Item("BLOCKIPCREDITBL") = "Y" Then
                            hdnBlockIPCreditBL.Value = "Y"
                        Else
                            hdnBlockIPCreditBL.Value = "N"
                        End If
                    Else
                        hdnBlockIPCreditBL.Value = "N"
                    End If
                Else
                    lblBillMode.InnerText = "OP"
                    hdnipop.Value = "O"
                    ' In OP mode hidinsslno is not set in this method, so this check depends on
                    ' whatever value the field already held.
                    If Not hidinsslno.Value = "" Then
                        If hfOpCredit.Value = "Y" Then
                            ddlBill.SelectedValue = "O"

                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If
                    End If

                End If
                If hfSchemeCode.Value = "" Then
                    chkScheme.Checked = False
                Else
                    chkScheme.Checked = True
                End If
                ' Visit checks run only in OP mode. Result codes 3, 4 and 5 show a warning naming
                ' the doctor, and 7 asks to continue with the previous day's visit. Any other code
                ' shows nothing.
                If lblBillMode.InnerText <> "IP" Then
                    Dim visitCheck As Integer = OnPatientNumberEntry("")

                    If visitCheck = 3 Then
                        ' JavaScriptStringEncode keeps a quote in the doctor's name from breaking
                        ' the generated script string.
                        _genfun.RunScript(Me, "ShowError('Warning','No visit for the doctor " + HttpUtility.JavaScriptStringEncode(txtDoctor.Value) + "');", False)
                    ElseIf visitCheck = 4 Then
                        _genfun.RunScript(Me, "ShowError('Warning','Already billed for the doctor " + HttpUtility.JavaScriptStringEncode(txtDoctor.Value) + "');", False)
                    ElseIf visitCheck = 5 Then
                        _genfun.RunScript(Me, "ShowError('Warning','OP final bill prepared/started preparation against doctor " + HttpUtility.JavaScriptStringEncode(txtDoctor.Value) + "');", False)
                    ElseIf visitCheck = 7 Then  'confirmation to load visit of previous day
                        ' For code 7 the dialog offers the day before hidVisitDate. If the visit
                        ' date is the 10th, the prompt mentions the 10th and passes the 9th to
                        ' ShowVisitConfirmation.
                        Dim visDate As Date
                        _genfun.ConvertToDate(hidVisitDate.Value, visDate, "dd/MM/yyyy")
                        ' The dialog text and the date passed to ShowVisitConfirmation use
                        ' invariant dd/MM/yyyy.
                        _genfun.RunScript(Me, "$('#divConfVisit').text('No open visit found on " + visDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + ", Do you want to continue with the visit on " + visDate.AddDays(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) + "');", False)
                        _genfun.RunScript(Me, "ShowVisitConfirmation('" & visDate.AddDays(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "');", False)
                    End If
                End If

                _genfun.ConvertToDate(lblBillDate.InnerText, billDate, "dd/MM/yyyy")
                Dim dtReferTreating As DataTable
                ' The referring doctor and hospital are looked up by visit serial, mhCode, patient
                ' id and doctor code. When nothing is found, all four fields are cleared so values
                ' from a previous patient do not carry over.
                dtReferTreating = New BillingBLL().GetRefhospitaldoctor(hdvisitslno.Value, mhCode, txtPatientID.Value.Trim(), hidDocCode.Value)
                If dtReferTreating.Rows.Count > 0 Then
                    txtRefDoctor.Value = dtReferTreating.Rows(0).Item("DOC_NAME").ToString()
                    hidRefDoctor.Value = dtReferTreating.Rows(0).Item("VSC_REFREQDOCODE").ToString()
                    txtRefHospital.Value = dtReferTreating.Rows(0).Item("RHC_DESC").ToString()
                    hidRefHospital.Value = dtReferTreating.Rows(0).Item("VSC_REFREQHOCODE").ToString()
                Else
                    txtRefDoctor.Value = ""
                    hidRefDoctor.Value = ""
                    txtRefHospital.Value = ""
                    hidRefHospital.Value = ""
                End If

                ' The trimmed patient payment type is stored before PaymentModeSetting runs.
                ' strCreditPayTypeViaParam is then passed into the OP co-payment query.
                hfptPymentType.Value = dtPtInfo.Rows(0).Item("PTC_TYPE").ToString.Trim
                PaymentModeSetting(strCreditPayTypeViaParam)
                If ipno = "" Then
                    Dim dtInsForPat As DataTable
                    dtInsForPat = _billingBLL.GetCoPayDetailsFromPatInsurance(ptno, Session("HoCode"), billDate,
                                                                              hfSchemeCode.Value, hidinsslno.Value, "", hdvisitslno.Value, strCreditPayTypeViaParam, hfDeadcons.Value)
                    If dtInsForPat.Rows.Count > 0 Then
                        hfcopabased.Value = IIf(IsDBNull(dtInsForPat.Rows(0).Item("COPAY_BASEDON")), "", dtInsForPat.Rows(0).Item("COPAY_BASEDON"))
                        hfcopay.Value = IIf(IsDBNull(dtInsForPat.Rows(0).Item("COPAYMENTPER")), "", dtInsForPat.Rows(0).Item("COPAYMENTPER"))
                        hfdeductperc.Value = IIf(IsDBNull(dtInsForPat.Rows(0).Item("OPN_PRODEDUCTPER")), "", dtInsForPat.Rows(0).Item("OPN_PRODEDUCTPER"))
                    Else
                        If ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Or txtPatientID.Value = "" Then
                            _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
                        ElseIf ddlBill.SelectedValue = "I" Or ddlBill.SelectedValue = "O" Then
                            _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
                        ElseIf hdnDiagnosticCenter.Value = "Y" Then
                            _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','visible');", True)
                        Else
                            _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
                        End If
                    End If
                Else

                    Dim dtInsForPatIp As DataTable
                    Dim strSchemeCode As String = ""
                    ' The scheme code is passed to the IP co-payment query only in IP mode, and as
                    ' an empty string otherwise.
                    If lblBillMode.InnerText = "IP" Then
                        strSchemeCode = hfSchemeCode.Value
                    Else
                        strSchemeCode = ""
                    End If
                    dtInsForPatIp = _billingBLL.GetCoPayDetailsofIPFromPatInsurance(ptno, Session("HoCode"), billDate,
                                                                                    strSchemeCode, ipno, hfDeadcons.Value)
                    If dtInsForPatIp.Rows.Count > 0 Then
                        hfcopabased.Value = IIf(IsDBNull(dtInsForPatIp.Rows(0).Item("COPAY_BASEDON")), "", dtInsForPatIp.Rows(0).Item("COPAY_BASEDON").ToString)
                        hfcopay.Value = IIf(IsDBNull(dtInsForPatIp.Rows(0).Item("COPAYMENTPER")), "", dtInsForPatIp.Rows(0).Item("COPAYMENTPER").ToString)
                        hfdeductperc.Value = IIf(IsDBNull(dtInsForPatIp.Rows(0).Item("OPN_PRODEDUCTPER")), "", dtInsForPatIp.Rows(0).Item("OPN_PRODEDUCTPER").ToString)
                    End If
                End If
                Dim str As String = ""
                Dim _regbll As New RegistrationBLL
                ' A result of "0" means the patient is not recorded as dead. Any other value shows
                ' the expired warning, but loading still continues.
                str = _regbll.CheckDeathOfPatient(txtPatientID.Value, 0)
                If str <> "0" Then
                    _genfun.RunScript(Me, "ShowError('Warning','Patient expired.');", True)
                End If
            End If

            ' Request returns Nothing when bmcslno is absent, and VB string equality treats
            ' Nothing as equal to "". Both tests therefore pass when the parameter is missing or
            ' empty, so a new bill number is generated only when no existing bill serial is
            ' requested.
            If Request("bmcslno") = "" And Request("bmcslno") = Nothing Then
                GenerateBillNo()
            End If
            'get primary insurance details
            dtInsurance = _billingBLL.BL_InsuranceDetails(ptno, lblBillDate.InnerText, Session("HoCode"), hfSchemeCode.Value, hidinsslno.Value)
            If dtInsurance.Rows.Count > 0 Then
                chkScheme.Checked = True
                txtScheme.Value = IIf(IsDBNull(dtInsurance.Rows(0).Item("scc_desc")), "", dtInsurance.Rows(0).Item("scc_desc").ToString)
                hfSchemeCode.Value = IIf(IsDBNull(dtInsurance.Rows(0).Item("SC_CODE")), "", dtInsurance.Rows(0).Item("SC_CODE").ToString)
                txtScheme.Disabled = True
            End If

            ' Bill type "R" with an insurance serial shows the insurer's customer. Any other bill
            ' type clears the customer, including a staff or patient customer set above. "R" with
            ' no serial leaves the customer as it was.
            If ddlBill.SelectedValue = "R" And hidinsslno.Value <> "" Then
                Dim _dtInscus As DataTable
                _dtInscus = _billingBLL.GetCustomerForInsurance(hidinsslno.Value, Session("HoCode"))
                If _dtInscus.Rows.Count > 0 Then
                    txtCustomer.Value = _dtInscus.Rows(0).Item("Customer").ToString()
                    hidCustCode.Value = _dtInscus.Rows(0).Item("Cu_Code").ToString()
                End If
            ElseIf ddlBill.SelectedValue <> "R" Then
                txtCustomer.Value = ""
                hidCustCode.Value = ""
            End If

            ' The scheme checkbox is locked once both a scheme code and an insurance serial are
            ' present.
            If hfSchemeCode.Value <> "" And hfinsslno.Value <> "" Then
                chkScheme.Disabled = True
            End If
            ' An IP bill must not stay on the OP credit type "O". It is moved to "I" when IP
            ' credit is allowed, and otherwise back to the first option with the dropdown enabled.
            If lblBillMode.InnerText = "IP" Then
                If ddlBill.SelectedValue = "O" Then
                    'Show IP bill in to OP bill mode
                    If hfIpcredittype.Value = "Y" Then
                        ddlBill.SelectedValue = "I"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                End If
            End If
            ' The tax-required flag comes from the IP admission in IP mode, or from the visit
            ' serial in OP mode. When the lookup returns Nothing, or there is no visit serial, it
            ' falls back to "Y".
            Dim strTaxVal As String = "Y"
            If lblBillMode.InnerText = "IP" Then
                strTaxVal = _billingBLL.GetIPTaxRqrdParam(ipno)
                If Not IsNothing(strTaxVal) AndAlso Not IsDBNull(strTaxVal) Then
                    hidTaxReqd.Value = strTaxVal
                Else
                    hidTaxReqd.Value = "Y"
                End If
            Else
                If hdvisitslno.Value.Trim <> "" Then
                    strTaxVal = _billingBLL.GetOPTaxRqrdParam(hdvisitslno.Value)
                    If Not IsNothing(strTaxVal) AndAlso Not IsDBNull(strTaxVal) Then
                        hidTaxReqd.Value = strTaxVal
                    Else
                        hidTaxReqd.Value = "Y"
                    End If
                Else
                    hidTaxReqd.Value = "Y"
                End If
            End If
        Catch ex As Exception
            ' The exception is logged with the method name and raw URL and then swallowed, so the
            ' fields set before the failure stay on the page.
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
    ''' <summary>
    ''' Loads procedure rows for slno and procMhCode, then loads the patient of the first row.
    ''' Nothing changes when no rows are returned.
    ''' </summary>
    Private Sub LoadProcedure(ByVal slno As String, ByVal procMhCode As String)
        Try
            Dim _billingBLL As New BillingBLL
            Dim dtPr As DataTable
            Dim netamt As Double = 0
            ' The three empty strings pass no extra filters to the procedure lookup.
            dtPr = _billingBLL.BL_Procedure(slno, procMhCode, "", "", "")
            If dtPr.Rows.Count > 0 Then
                txtDoctor.Value = dtPr.Rows(0).Item("DOC_NAME").ToString
                hidDocCode.Value = dtPr.Rows(0).Item("DO_CODE").ToString
                ' A non-empty IP_NO puts the bill in IP mode and shows the bed. Loadpatient,
                ' called at the end, sets the bill mode again from its own IP number lookup.
                If Not dtPr.Rows(0).Item("IP_NO").ToString = "" Then
                    lblBillMode.InnerText = "IP"
                    lblBedNumber.InnerText = dtPr.Rows(0).Item("BDC_NO").ToString
                    hfbdcode.Value = dtPr.Rows(0).Item("BD_CODE").ToString

                Else
                    lblBedNumber.InnerText = ""
                    lblBillMode.InnerText = "OP"
                End If

                ' Val reads the leading number of each NetAmt text and gives 0 for non-numeric
                ' text. For example, rows of "100.5" and "49.5" give 150, which the five total
                ' labels below all show with decimalCount decimals.
                For Each dr As DataRow In dtPr.Rows
                    netamt = netamt + Val(dr("NetAmt").ToString)
                Next
                lblGross.InnerText = FormatNumber(netamt, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                lblNet.InnerText = FormatNumber(netamt, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                lblPatientPay.InnerText = FormatNumber(netamt, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                lblNetAmt.InnerText = FormatNumber(netamt, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                lblPatientPayable.InnerText = FormatNumber(netamt, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)

                ' The package is stored before Loadpatient runs because Loadpatient fills the
                ' package only while hidPackage is blank.
                hidPackage.Value = dtPr.Rows(0).Item("PK_CODE").ToString.Trim
                RptProcedReq.DataSource = dtPr
                RptProcedReq.DataBind()
                ' The patient number comes from the first row only. An empty ipno is passed, so
                ' Loadpatient works out the admission itself.
                Loadpatient(dtPr.Rows(0).Item("PT_NO").ToString, "")

            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, so a failure inside Loadpatient is logged there and
            ' does not reach this handler.
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub
End Class
