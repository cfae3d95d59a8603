Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Globalization
Imports System.Web.Security
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class BL_Billing
    Inherits System.Web.UI.Page

    Protected WithEvents btnShowEmployee As HtmlInputButton
    Protected WithEvents UpdatepanelMaster1 As UpdatePanel
    Protected WithEvents form1 As HtmlForm

    ''' <summary>
    ''' Runs on every request. The first load sets up the outlet, counter, bill types and any
    ''' patient or bill passed in the query string. Postbacks only reset hdnChanged. Both paths then
    ''' run the shared steps from the mandatory-field lookups onward. Any exception lands in the
    ''' Catch, which logs it, and the rest of the method is skipped.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objHospitalBLL As HospitalBLL
        Dim objDataTable As DataTable
        Dim dtNursParam As DataTable
        Try
            _genfun.CheckSession()
            ' LoadAuthority returns at once on postbacks, so the authority list is only read from
            ' the database on the first load.
            LoadAuthority(Session("UserCode").ToString)
            EditDelRights("")
            mhCode = Session("HoCode").ToString()
            userCode = Session("UserCode").ToString()
            hfuserCode.Value = userCode
            hfmhcode.Value = mhCode
            ' On a postback the counter comes back from hfCounter, which the first load filled
            ' from the branch chosen below. On the first load it is normally replaced inside that
            ' branch.
            counterCode = hfCounter.Value
            Dim objHospitalCriteria As Criteria
            Dim objHospitalInfo As HospitalDto
            objHospitalBLL = New HospitalBLL()
            objHospitalCriteria = New Criteria()
            ' Retrieve is called with an empty criteria and the first row is taken. If it returns
            ' no rows, the indexer throws and the Catch below ends the load.
            objHospitalInfo = objHospitalBLL.Retrieve(objHospitalCriteria)(0)
            decimalCount = objHospitalInfo.HospitalDecimal
            ' A hospital decimal of 0 gives hidDecimal a value of 2, and 3 gives 3. The
            ' decimalCount field itself keeps the raw value, so it stays 0 in that case.
            hidDecimal.Value = IIf(decimalCount = 0, 2, decimalCount)
            FinYr = SettingsBll.GetFinancialYear(System.DateTime.Now)

            If Not IsPostBack Then
                _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
                Me.ViewState("IPCreditSel") = "Y"

                objDataTable = _billingBLL.GetAssameBillType(mhCode)
                If objDataTable.Rows.Count > 0 Then
                    ' A DBNull column gives "N". The IIf evaluates both arguments, but reading the
                    ' column value does not throw on DBNull, so this is harmless.
                    hfOpCreditColl.Value = IIf(IsDBNull(objDataTable.Rows(0)("MHC_OPCREDITCOLL")) = True, "N", objDataTable.Rows(0)("MHC_OPCREDITCOLL"))
                    hfPartial.Value = IIf(IsDBNull(objDataTable.Rows(0)("Mhc_Blpartialpay")) = True, "N", objDataTable.Rows(0)("Mhc_Blpartialpay"))
                    ' Concatenating with "" turns a DBNull column into an empty string instead of
                    ' throwing.
                    hdnUserShift.Value = objDataTable.Rows(0)("MHC_USERCASHSHIFT") & ""
                    hdnDigitalPrint.Value = objDataTable.Rows(0)("MHC_DIGITALBILL") & ""
                    hdnDiagnosticCenter.Value = objDataTable.Rows(0)("MHC_DIAGNOSTICCenter") & ""
                End If
                ' The caller is chosen from the query string in this order: OP console, nursing
                ' station, casualty, radiology, labour room, discharge bill, then the default.
                ' Each branch decides where oucode and counterCode come from.
                If Request("from") = "op" Then
                    hdfrom.Value = Request("from")
                    hdnconsoleedit.Value = Request("editmode")
                    hdvisitslno.Value = Request("visitslno")
                    hfopcslno.Value = Request("opcslno")
                    hfSplitBill.Value = Request("Split")
                    ' When the page is opened from the OP console, the outlet and counter come
                    ' from the query string. Because ToString is called on them, a missing
                    ' parameter throws and ends the load.
                    oucode = Request("OutletCode").ToString()
                    counterCode = Request("CounterCode").ToString()
                    hfCounter.Value = counterCode
                    If Not Request("docname") = "" Then
                        txtDoctor.Value = Request("docname")
                        hidDocCode.Value = Request("doccode")
                    End If
                    hfisconsolidated.Value = "Y"
                ElseIf Request("Cmodule") = "NS" Or Request("module") = "NS" Then
                    lblBillMode.InnerText = "IP"
                    ' The nursing station parameters of the session outlet give the lab outlet and
                    ' counter that its bills are raised at.
                    dtNursParam = _billingBLL.GetNursparamDetails(Session("OutletCode"))
                    If dtNursParam.Rows.Count > 0 Then
                        counterCode = IIf(IsDBNull(dtNursParam.Rows(0)("CN_LABCODE")) = True, "", dtNursParam.Rows(0)("CN_LABCODE"))
                        hfCounter.Value = counterCode
                        oucode = IIf(IsDBNull(dtNursParam.Rows(0)("OU_LABCODE")) = True, "", dtNursParam.Rows(0)("OU_LABCODE"))
                        hfshw_Discount.Value = IIf(IsDBNull(dtNursParam.Rows(0)("nsc_ShowDiscinBilling")) = True, "", dtNursParam.Rows(0)("nsc_ShowDiscinBilling"))
                        Session("CounterCode") = counterCode
                        If Session("CounterCode") Is Nothing Then
                            _genfun.RunScript(Me, "window.parent.$('#CallingPageDiv').dialog('close');", False)
                        End If
                    End If
                    ' An empty outlet or counter stops the whole method here. Bill types, bill
                    ' number, tax labels and the shared steps after the If block are then never
                    ' set, and the client is told to disable its controls.
                    If String.IsNullOrEmpty(oucode) Then
                        _genfun.RunScript(Me, "ShowError('Warning','Set nursing station bill outlet.');", True)
                        _genfun.RunScript(Me, "disablecontrols();", True)
                        txtPatientID.Disabled = True
                        Exit Sub
                    ElseIf String.IsNullOrEmpty(counterCode) Then
                        _genfun.RunScript(Me, "ShowError('Warning','Set nursing station bill counter.');", True)
                        _genfun.RunScript(Me, "disablecontrols();", True)
                        txtPatientID.Disabled = True
                        Exit Sub
                    End If
                ElseIf Request("module") = "CA" Then
                    ' Appending "" turns a missing session value into an empty string, so Nothing
                    ' and "" are both caught as not set.
                    If String.IsNullOrEmpty(Session("BlOuCode") & "") Then
                        _genfun.RunScript(Me, "ShowError('Warning','Set casualty bill outlet.');", True)
                        _genfun.RunScript(Me, "disablecontrols();", True)
                        txtPatientID.Disabled = True
                        Exit Sub
                    ElseIf String.IsNullOrEmpty(Session("BlCnCode") & "") Then
                        _genfun.RunScript(Me, "ShowError('Warning','Set casualty bill counter.');", True)
                        _genfun.RunScript(Me, "disablecontrols();", True)
                        txtPatientID.Disabled = True
                        Exit Sub
                    End If
                    oucode = Session("BlOuCode").ToString()
                    counterCode = Session("BlCnCode").ToString()
                    hfCounter.Value = counterCode
                ElseIf Request("Cmodule") = "RD" Or Request("module") = "RD" Then
                    ' Radiology bills at the session's outlet and counter, but only after both
                    ' have been checked the same way as for casualty.
                    If String.IsNullOrEmpty(Session("OutletCode") & "") Then
                        _genfun.RunScript(Me, "ShowError('Warning','Set radiology bill outlet.');", True)
                        _genfun.RunScript(Me, "disablecontrols();", True)
                        txtPatientID.Disabled = True
                        Exit Sub
                    ElseIf String.IsNullOrEmpty(Session("CounterCode") & "") Then
                        _genfun.RunScript(Me, "ShowError('Warning','Set radiology bill counter.');", True)
                        _genfun.RunScript(Me, "disablecontrols();", True)
                        txtPatientID.Disabled = True
                        Exit Sub
                    End If
                    oucode = Session("OutletCode").ToString()
                    counterCode = Session("CounterCode").ToString()
                    hfCounter.Value = counterCode
                ElseIf Request("Cmodule") = "LR" Or Request("module") = "LR" Then
                    If Session("CounterCode") Is Nothing Then
                        _genfun.RunScript(Me, "window.parent.$('#CallingPageDiv').dialog('close');", False)
                    End If
                    oucode = Session("OutletCode").ToString()
                    ' The labour room bills at the session's counter (checked just above).
                    counterCode = Session("CounterCode") & ""
                    hfCounter.Value = counterCode
                    lblBillMode.InnerText = "IP"
                ElseIf Request("from") = "disbill" Then
                    lblBillMode.InnerText = "IP"
                    ' A discharge bill is always opened as InPatient. Its counter and outlet come
                    ' from the query string and are copied into the session, and btNew is turned
                    ' off.
                    ddlBill.SelectedValue = "I"
                    counterCode = Request("cncode")
                    hfCounter.Value = counterCode
                    oucode = Request("oucode")
                    Session("CounterCode") = counterCode
                    btNew.Enabled = False
                    If Session("CounterCode") Is Nothing Then
                        _genfun.RunScript(Me, "window.parent.$('#CallingPageDiv').dialog('close');", False)
                    End If
                ElseIf Not Request("from") = "op" Then
                    oucode = Session("OutletCode").ToString()
                    counterCode = Session("CounterCode").ToString()
                    hfCounter.Value = counterCode
                End If
                ' hfoucode carries the chosen outlet to later postbacks, where oucode is read back
                ' from it in the shared steps.
                hfoucode.Value = oucode

                ''-----------------------StaffCredit Cutomer And Payroll----------
                Dim objoPBillBLL As New OPBillBLL
                Dim dtstaffcredit As DataTable
                ' When no staff credit customer row exists, payroll is "N" and the staff customer
                ' fields are blank.
                dtstaffcredit = objoPBillBLL.GetStaffcreditcustomer()
                If dtstaffcredit.Rows.Count > 0 Then
                    hidPayroll.Value = dtstaffcredit.Rows(0).Item("OPC_PAYROLL").ToString
                    hidStaffCust.Value = dtstaffcredit.Rows(0).Item("CUC_NAME").ToString
                    hidStaffCucode.Value = dtstaffcredit.Rows(0).Item("OPC_STAFFCRCOCODE").ToString
                Else
                    hidPayroll.Value = "N"
                    hidStaffCust.Value = ""
                    hidStaffCucode.Value = ""
                End If

                ' The hospital criteria object is reused here, cleared and then filtered to the
                ' session hospital, to read the tax-on-net and GST flags.
                objHospitalCriteria.Clear()
                objHospitalCriteria.Add("MH_Code", "=", Session("HoCode"), " ")
                Dim _objMultiDal As New MultiHospitalBLL
                Dim dtlst As DataTable = _objMultiDal.RetrieveAsDt(objHospitalCriteria)
                If dtlst.Rows.Count <> 0 Then
                    hidTaxOnNet.Value = dtlst.Rows(0)("MHC_TAXONNET").ToString
                    hidMhcGst.Value = dtlst.Rows(0)("MHC_GST").ToString
                End If

                ' Any GST value other than "N" shows the tax and cess columns. This includes an
                ' empty value left when no hospital row was found.
                If hidMhcGst.Value <> "N" Then
                    lblTax.Visible = True
                    lblTaxtitle.Visible = True
                    lbltdtax.Visible = True
                    lblCesstitle.Visible = True
                    lbltdcess.Visible = True
                Else
                    lblTax.Visible = False
                    lblTaxtitle.Visible = False
                    lbltdtax.Visible = False
                    TaxHead.InnerText = ""
                    TaxHeadAmt.InnerText = ""
                    lblCesstitle.Visible = False
                    lbltdcess.Visible = False
                End If

                ' This order is required. GetParameterDetails fills the bill-type flags that the
                ' ddlBill items below depend on, and GenerateBillNo needs counterCode and FinYr,
                ' which are set above.
                GetParameterDetails()
                GenerateBillNo()
                GetBillDate()
                FillRepeater("")
                Dim objPkdt = _billingBLL.GetPackageApprovalStatus
                If objPkdt.Rows.Count > 0 Then
                    Dim Code As Object
                    ' Code is an Object, so the comparison below is late-bound. A DBNull column
                    ' becomes "N" and leaves the patient type untouched.
                    Code = IIf(IsDBNull(objPkdt.Rows(0).Item("hoc_nonptdefault_ptcode")), "N", objPkdt.Rows(0).Item("hoc_nonptdefault_ptcode"))
                    If Code <> "N" Then
                        hidPatientType.Value = IIf(IsDBNull(objPkdt.Rows(0).Item("hoc_nonptdefault_ptcode")), "N", objPkdt.Rows(0).Item("hoc_nonptdefault_ptcode"))
                        txtPatientType.Value = IIf(IsDBNull(objPkdt.Rows(0).Item("PTC_DESC")), "N", objPkdt.Rows(0).Item("PTC_DESC"))
                    End If
                End If

                ' Bill types are added in a fixed order: Cash, Credit, Complimentary, InPatient,
                ' OpCredit. Only "N" drops a type; an empty flag keeps it. For example, with cash
                ' "N" and credit "Y", index 0 is Credit ("R").
                If hfCashType.Value <> "N" Then
                    ddlBill.Items.Add(New ListItem("Cash", "C"))
                End If
                If hfCreditType.Value <> "N" Then
                    ddlBill.Items.Add(New ListItem("Credit", "R"))
                End If
                If hfCompliType.Value <> "N" Then
                    ddlBill.Items.Add(New ListItem("Complimentary", "M"))
                End If
                If hfIpcredittype.Value <> "N" Then
                    ddlBill.Items.Add(New ListItem("InPatient", "I"))
                End If
                If hfOpCredit.Value <> "N" Then
                    ddlBill.Items.Add(New ListItem("OpCredit", "O"))
                End If
                ddlBill.DataBind()
                If ddlBill.Items.Count > 0 Then
                    If Request("Cmodule") = "NS" Or Request("module") = "NS" Then
                        ' A nursing station with InPatient billing enabled forces and locks the
                        ' "I" type. Otherwise the first offered type is used and the list stays
                        ' editable.
                        If hfIpcredittype.Value = "Y" Then
                            ddlBill.SelectedValue = "I"
                            ddlBill.Enabled = False
                            hdnipop.Value = "I"
                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If
                        ' When Pt_No is passed, the patient box is locked and the search handler
                        ' runs as if its button had been clicked.
                        txtPatientID.Value = Request("Pt_No")
                        hidPatientID.Value = txtPatientID.Value
                        If Not Request("Pt_No") = "" Then
                            txtPatientID.Disabled = True
                            btSearch_ServerClick(sender, e)
                        End If
                    ElseIf Request("Cmodule") = "LR" Or Request("module") = "LR" Then
                        If hfIpcredittype.Value = "Y" Then
                            ddlBill.SelectedValue = "I"
                            ddlBill.Enabled = False
                        Else
                            ddlBill.SelectedIndex = 0
                            ddlBill.Enabled = True
                        End If
                        ' The query value is a string compared with the number 1, so "1" locks the
                        ' bill type.
                        If Request("Disable") = 1 Then
                            ddlBill.Enabled = False
                        End If
                    ElseIf (Request("Cmodule") = "RD" Or Request("module") = "RD") And Not Request("isfrompeding") = "PedingRequest" Then
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                        txtPatientID.Value = Request("Pt_No")
                        hidPatientID.Value = txtPatientID.Value
                        If Not Request("Pt_No") = "" Then
                            txtPatientID.Disabled = True
                        End If
                        btnlnkdpatient.Enabled = False
                        ' The patient search only runs when no saved bill number is passed. A
                        ' passed bill is loaded further down instead.
                        If Request("bmcslno") = "" Or Request("bmcslno") = Nothing Then
                            btSearch_ServerClick(sender, e)
                        End If
                        btnlnkdpatient.Enabled = False
                    Else
                        ddlBill.SelectedIndex = 0
                    End If
                End If
                If Not Request("pkcode") = "" And Not Request("pkcode") Is Nothing Then
                    hidpkcode.Value = Request("pkcode")
                End If
                ' A patient number and type in the query string load the patient and the advance
                ' view. What happens next depends on hfPendingSelection. "N" loads the procedure
                ' list only when prslno is given. "Y" asks the client to load procedures when the
                ' grid has rows. "D" opens the detail view.
                If Not Request("ptno") = "" And Not Request("ptype") = "" Then
                    hdptype.Value = Request("ptype").Trim
                    hdptno.Value = Request("ptno")
                    Loadpatient(Request("ptno"), "")
                    If Request("bmcslno") = "" Or Request("bmcslno") = Nothing Then
                        SearchPatient(Request("ptno"), Request("ptype").Trim)
                    End If
                    AdvanceView(0, txtPatientID.Value, Session("HoCode").ToString())
                    If hfPendingSelection.Value = "N" And Not Request("prslno") = "" Then
                        LoadProcedureList(Nothing)
                    ElseIf hfPendingSelection.Value = "Y" Then
                        If grdproced.Rows.Count >= 1 Then
                            ' This local GenFunction hides the page-level _genfun inside the
                            ' block.
                            Dim _genfun As New GenFunction
                            _genfun.RunScript(Me, "LoadProcedure();", True)
                        End If
                    ElseIf hfPendingSelection.Value = "D" Then
                        btDetailView_ServerClick(sender, e)
                    End If
                End If

                ' The customer box depends on the bill type. Complimentary turns it into a
                ' mandatory complimentary-type box, Credit makes it a mandatory customer box, and
                ' every other type disables it.
                If ddlBill.SelectedValue = "M" Then
                    lblCustomer.Text = "Compli.Type"
                    txtCustomer.Disabled = False
                    txtCustomer.Attributes.Add("class", "Mandatory")
                ElseIf ddlBill.SelectedValue = "R" Then
                    lblCustomer.Text = "Customer"
                    txtCustomer.Disabled = False
                    txtCustomer.Attributes.Add("class", "Mandatory")
                Else
                    lblCustomer.Text = "Customer"
                    txtCustomer.Attributes.Add("class", " ")
                    txtCustomer.Disabled = True
                End If
                ' A bill number with Prod "R" loads that bill as a clone in mode "R". Any other
                ' bill number records the OP references and goes through the lock check, and a
                ' refused lock ends the load before GetCreditLimit runs.
                If Not Request("bmcslno") = "" And Not Request("bmcslno") = Nothing Then
                    If Request("Prod") = "R" Then
                        hidMode.Value = "R"
                        LoadBillForClone(Request("bmcslno"))
                    Else
                        hdnopcslno.Value = Request("opcslno")
                        hdnopno.Value = Request("opno")
                        hdbmcslno.Value = Request("bmcslno")
                        If Not CheckExistingOfLock(Request("bmcslno")) Then
                            Exit Sub
                        End If
                    End If
                End If
                GetCreditLimit()

            Else
                ' On postbacks, hdnChanged is reset to "0" each time.
                hdnChanged.Value = "0"
            End If

            Dim objRegBLL As New RegistrationBLL
            ' An empty result for a mandatory referring doctor or referring hospital is stored as
            ' "N".
            hdnManRefDoCode.Value = objRegBLL.GetdetailsforMANDT("BMC_DOCODE", "BILLING")
            hdnManRefHosCode.Value = objRegBLL.GetdetailsforMANDT("RH_CODE", "BILLING")
            If hdnManRefDoCode.Value = "" Then hdnManRefDoCode.Value = "N"
            If hdnManRefHosCode.Value = "" Then hdnManRefHosCode.Value = "N"
            ' This restores the outlet on every request from the hidden field set on the first
            ' load.
            oucode = hfoucode.Value
            DisableControlsOnLoad()
            ' The invariant culture keeps the slashes in dd/MM/yyyy whatever the thread culture
            ' is.
            Timeval = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            _genfun.RunScript(Me, "SetDateTimePicker();", True)
            _genfun.RunScript(Me, "FormatNumbers();", True)
            If hidinsslno.Value = "" Then
                _genfun.RunScript(Me, "StaffCreditSetting();", True)
            End If
            _genfun.RunScript(Me, "ShowMandatory();", True)
            If ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Or txtPatientID.Value = "" Then
                _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
                If txtScheme.Value <> "" Then
                    chkScheme.Checked = True
                Else
                    chkScheme.Checked = False
                    chkScheme.Disabled = True
                End If
            ElseIf ddlBill.SelectedValue = "I" Or ddlBill.SelectedValue = "O" Then
                _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
                If txtScheme.Value <> "" Then
                    chkScheme.Checked = True
                Else
                    chkScheme.Checked = False
                    chkScheme.Disabled = True
                End If
            ElseIf hdnDiagnosticCenter.Value = "Y" Then
                _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','visible');", True)
            Else
                _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
            End If


        Catch ex As Exception
            ' The log entry holds the method name, the message and the raw URL. Nothing is shown
            ' to the user.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the hospital's billing parameters into the hidden fields the page reads: the bill
    ''' types offered, how the category box works, how pending requests are taken, scheme names,
    ''' the due alert, credit exclusion, the duplicate check, discount authority, name, rate and
    ''' tax editing.
    ''' </summary>
    Private Sub GetParameterDetails()
        Try
            ' Each flag is read as text, and a DBNull becomes "". For example, a null MHC_BLCASH
            ' gives "", which is not "N", so Page_Load still offers Cash.
            Dim dtParam As DataTable = _billingBLL.GetBillingParameters(mhCode)
            If dtParam.Rows.Count > 0 Then
                hfCashType.Value = dtParam.Rows(0)("MHC_BLCASH") & ""
                hfCreditType.Value = dtParam.Rows(0)("MHC_BLCREDIT") & ""
                hfCompliType.Value = dtParam.Rows(0)("MHC_BLCOMPLI") & ""
                hfIpcredittype.Value = dtParam.Rows(0)("MHC_BLIPCREDIT") & ""
                hfOpCredit.Value = dtParam.Rows(0)("MHC_BLOPCREDIT") & ""
                hidaliasbased.Value = dtParam.Rows(0)("MHC_ALIASBASED") & ""
                hidcatselectstatatus.Value = dtParam.Rows(0)("MHC_CATSELECT") & ""
                hfPendingSelection.Value = dtParam.Rows(0)("MHC_PENDINGSELECTION") & ""
                hfschemename.Value = dtParam.Rows(0)("MHC_SCHEMENAME") & ""
                hdnDueAlert.Value = dtParam.Rows(0)("MHC_DUEALERT") & ""
                hfCreditExcldProcd.Value = dtParam.Rows(0)("BPC_CREDITEXCLPROC") & ""
                hdnDuplicateItem.Value = dtParam.Rows(0)("BPC_DUPLICATEITEM") & ""
                hidacceptAthority.Value = dtParam.Rows(0)("BPC_ACCEPTAUTHORITY") & ""
                hidnameedit.Value = dtParam.Rows(0)("BPC_NAMEEDIT") & ""
                hidrateedit.Value = dtParam.Rows(0)("BPC_RATEEDIT") & ""
                ' Only "Y" maps to "yes"; anything else, including null, gives "no".
                hidTaxchange.Value = IIf(dtParam.Rows(0)("BPC_TAXCHANGE") & "" = "Y", "yes", "no")
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the next bill number of the counter in the current financial year.
    ''' </summary>
    Private Sub GenerateBillNo()
        Try
            ' This uses the counterCode and FinYr that Page_Load set just before.
            lblBillNo.InnerText = _billingBLL.GetNextBillNo(counterCode, FinYr)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' A new bill is dated today; the label holds the date as dd/MM/yyyy.
    ''' </summary>
    Private Sub GetBillDate()
        Try
            ' billDate keeps the date as a DateTime for the rest of the page, and the label holds
            ' only its text.
            billDate = DateTime.Today
            lblBillDate.InnerText = billDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the bill lines to an empty line table, which leaves only the entry row in the footer.
    ''' </summary>
    Private Sub FillRepeater(ByVal sFrom As String)
        Try
            ' Binding a fresh table drops any lines that were bound before.
            RptProcedReq.DataSource = NewLineTable()
            RptProcedReq.DataBind()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' An empty bill line table, with the columns of the line tables built by LoadProcedureList.
    ''' </summary>
    Private Function NewLineTable() As DataTable
        Dim dtLines As New DataTable
        ' The names, including those with "%", set the table's schema. Columns.Add with only a
        ' name creates String columns, so values such as Rate and NetAmt are held as text.
        For Each colName As String In ("DataSlno,Slno,Category,CategoryCode,Procedure,ProcedureCode,Lab,LabCode,Units,Rate,Disc%,DiscAmt,NetAmt,Ded%,Deduct,Co%,CoPayAmt,DiscAuth,DiscAuthCode,Insured,PK,DiscountCategory,DiscountCategoryCode,ProMastSlNo,Saved,Removed,Edited,ItemSlno,BMC_CNT,PickUpBy,PickUpDate,ApprovalCode,CollectedStatus,PAC_REJECT,approvalreqd,pcc_type,CreditExcludeProc,PrPkcode,PrRemark,RateEdit,ToothNo,InsConsult,ProDoCode,SH_DATE,OPC_SLNO,Tax,TaxCode,TaxSalePer,TaxAmt,Sgstper,ChTax,CrTax,SgstCh,SgstCr,CgstCh,CgstCr,AllowZeroRate,ReqQty,SchemeDisc%,Minrate,Maxrate,Orgrate,Cessper,CessAmt,ChCess,CrCess,PickupCode").Split(","c)
            dtLines.Columns.Add(colName)
        Next
        Return dtLines
    End Function

    ''' <summary>
    ''' Fills DdlAuthority with the discount authorities the user may apply: those whose limit does
    ''' not exceed the limit of the user's own authority. The list is kept across postbacks.
    ''' </summary>
    Private Sub LoadAuthority(ByVal usCode As String)
        Try
            If IsPostBack Then Exit Sub
            ' DAC_DESC is the text shown and DA_CODE is the value posted back for the selected
            ' authority.
            DdlAuthority.DataSource = _billingBLL.GetUserDiscountAuthorities(usCode)
            DdlAuthority.DataTextField = "DAC_DESC"
            DdlAuthority.DataValueField = "DA_CODE"
            DdlAuthority.DataBind()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The rights of user usCode (the signed-in user when empty): editing and deleting a bill
    ''' (btEdit, btDelete), cancelling it (hdncancelRights) and editing rates (hidrateeditrights). A
    ''' right only ever takes a button away, so a lock set elsewhere is never undone here.
    ''' </summary>
    Private Sub EditDelRights(ByVal usCode As String)
        Try
            ' Page_Load passes "", so the session user is used. Because IIf evaluates both
            ' arguments, Session("UserCode") is read in every case.
            Dim dtRights As DataTable = _billingBLL.GetUserRights(IIf(usCode = "", Session("UserCode"), usCode).ToString)
            Dim editRight As String = "N"
            Dim cancelRight As String = "N"
            Dim rateRight As String = "N"
            ' With no rights row, all three stay "N". Edit and delete are then disabled, cancel is
            ' "N" and rate editing is "no".
            If dtRights.Rows.Count > 0 Then
                editRight = dtRights.Rows(0)("USC_EDITRIGHTS") & ""
                cancelRight = dtRights.Rows(0)("USC_CANCELRIGHTS") & ""
                rateRight = dtRights.Rows(0)("USC_RATEEDIT") & ""
            End If
            If editRight <> "Y" Then
                btEdit.Enabled = False
                btDelete.Enabled = False
            End If
            ' Only an exact "Y" grants a right, so "y", "" or a null column all give "N" or "no".
            hdncancelRights.Value = IIf(cancelRight = "Y", "Y", "N")
            hidrateeditrights.Value = IIf(rateRight = "Y", "yes", "no")
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' A saved bill is locked to the user who opens it. When the bill has no lock, or the lock is the
    ''' user's own, the lock is taken and the bill is loaded; otherwise a warning names the user who
    ''' holds it and False stops the load. A number that is no saved bill is refused with a warning,
    ''' and the page goes on as a new bill.
    ''' </summary>
    Private Function CheckExistingOfLock(ByVal bmcslno As String) As Boolean
        Try
            ' The alias flag comes from GetParameterDetails, which must therefore run before this,
            ' as it does in Page_Load. Returning True here lets the page go on with hdbmcslno
            ' cleared.
            If _billingBLL.BL_BilledDetails(bmcslno, hidaliasbased.Value).Rows.Count = 0 Then
                hdbmcslno.Value = ""
                _genfun.RunScript(Me, "ShowError('Warning','No such bill');", True)
                Return True
            End If
            Dim dtLock As DataTable = _billingBLL.GetBillLock(bmcslno)
            ' AndAlso makes sure Rows(0) is only read when a lock row exists. A lock held by the
            ' same user code passes through.
            If dtLock.Rows.Count > 0 AndAlso dtLock.Rows(0)("US_CODE").ToString <> userCode Then
                ' The holder's name is escaped so that a quote in it cannot end the script's
                ' string literal.
                _genfun.RunScript(Me, "ShowError('Warning','Bill is locked by " & HttpUtility.JavaScriptStringEncode(dtLock.Rows(0)("USC_NAME").ToString) & "');", True)
                _genfun.RunScript(Me, "disablecontrols();", True)
                Return False
            End If
            ' The lock is taken or renewed before the bill is loaded, so it belongs to this user
            ' while the bill is open.
            _billingBLL.LockBill(bmcslno, userCode)
            LoadBilledDeatils(bmcslno)
            Return True
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
            ' On an exception the caller gets False, and Page_Load stops without the credit limit
            ' step.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The customer's credit limit and what is left of it, shown for a credit bill.
    ''' </summary>
    Private Sub GetCreditLimit()
        Try
            ' The label is cleared first, so it stays empty for non-credit bills, when no customer
            ' is chosen, and when there is no limit.
            lblCreditlimit.Text = ""
            If ddlBill.SelectedValue = "R" And hidCustCode.Value <> "" Then
                Dim dtLimit As DataTable = _billingBLL.GetCustomerCreditLimit(hidCustCode.Value)
                ' Val of "" is 0, so a null limit shows nothing, and so does a limit of 0.
                If dtLimit.Rows.Count > 0 AndAlso Val(dtLimit.Rows(0)("CUN_CREDITLIMIT") & "") > 0 Then
                    ' Both numbers use decimalCount decimals without digit grouping. For example,
                    ' a limit of 50000 and 12500.5 available give "Credit limit 50000.00,
                    ' available 12500.50" when decimalCount is 2, or "50000" and "12500" rounded
                    ' (or "12501") when it is 0.
                    lblCreditlimit.Text = "Credit limit " & FormatNumber(dtLimit.Rows(0)("CUN_CREDITLIMIT"), decimalCount, , , TriState.False) & ", available " & FormatNumber(dtLimit.Rows(0)("AVAILABLE"), decimalCount, , , TriState.False)
                End If
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl(), ex, "", "")
        End Try
    End Sub

End Class
