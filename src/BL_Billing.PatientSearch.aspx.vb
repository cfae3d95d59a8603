' Runs the patient search on the billing page and fills the page for the patient it finds.
' btSearch_ServerClick clears the previous bill's totals and hidden fields and normalises the
' patient number. It then checks the patient in a fixed order: death, valid number, pharmacy due,
' employee link, admission, cash limit and block. After that it sets the bill type, customer,
' copay and category controls. The helper methods fill the pending-request, advance and
' linked-patient lists. SearchPatient stores the patient and type in hdptno and hdptype, and the
' two delete handlers use those fields to reload the pending list after they change it.
' btlinked_ServerClick puts a linked patient's number in txtPatientID and runs the whole search
' again.
Imports System.Web.UI
Imports System.IO
Imports System.Data.SqlClient
Imports Cylaza.Mediware.CAS.Domain
Imports System.Data
Imports System.Web.UI.HtmlControls
Imports System.Web
Imports System.Web.Services
Partial Class BL_Billing
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' The search continues past most warnings. It leaves early for an invalid patient number, a
    ''' non-admitted patient in the LR or NS modules, and a blocked patient whose stop flag is not
    ''' N. Anything the page changed before an early exit stays changed.
    ''' </summary>
    Protected Sub btSearch_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btSearch.ServerClick

        Dim PatientBlockDt As DataTable
        Dim AdmissionDt As DataTable
        Dim objBIllingBLL As BillingBLL
        Dim objRegBLL As RegistrationBLL
        Dim strBlockData As String      'Patient Blocked or Not 
        Dim strStopFlag As String
        ' Set to "Y" only when the patient is admitted. In replay mode (hidMode R) it is passed to
        ' GetProcedureDetails; otherwise it keeps its default value.
        Dim patientbed As String
        ' Holds the cash-limit message for an admitted patient. It is empty when there is no
        ' message, so it can be added to the block warning or shown on its own.
        Dim checkcashlimit As String
        Dim visitStatus As Integer
        Dim visitDate As Date
        Try
            objRegBLL = New RegistrationBLL
            objBIllingBLL = New BillingBLL

            strBlockData = ""
            strStopFlag = ""
            btnPrint.Enabled = False
            ' All total labels go back to zero before the new patient is loaded, so a previous
            ' patient's figures never stay on screen. The first group uses a fixed "0.00"; the
            ' final amount and tax labels use decimalCount places.
            lblGross.InnerText = "0.00"
            lblDiscount.InnerText = "0.00"
            lblNet.InnerText = "0.00"
            lblNetAmt.InnerText = "0.00"
            lblCreditAmount.InnerText = "0.00"
            lblCreditAmt.InnerText = "0.00"
            lblNonInsured.InnerText = "0.00"
            lblCoPayment.InnerText = "0.00"
            lblPatientPay.InnerText = "0.00"
            lblPatientPayable.InnerText = "0.00"
            lblDuduct.InnerText = "0.00"
            lblFinalAmount.InnerText = FormatNumber(0, decimalCount, , , TriState.False)
            lblFinalAmt.InnerText = FormatNumber(0, decimalCount, , , TriState.False)
            lblTaxAmt.InnerText = FormatNumber(0, decimalCount, , , TriState.False)
            lblTax.InnerText = FormatNumber(0, decimalCount, , , TriState.False)
            ' Package, bill, visit, bed, insurance and scheme fields are cleared for the new
            ' patient. The scheme checkbox is unticked and disabled.
            txtPackage.Value = ""
            hidPackage.Value = ""
            hdbmcslno.Value = ""
            lblCreditlimit.Text = ""
            hdbmcslno.Value = ""
            hfSlNo.Value = ""
            hdvisitslno.Value = ""
            hfbdcode.Value = ""
            hfinsslno.Value = ""
            hidinsslno.Value = ""
            hfinsslno.Value = ""
            hfSchemeCode.Value = ""
            txtScheme.Value = ""
            chkScheme.Checked = False
            chkScheme.Disabled = True

            ' Stays True unless a due, a pending selection or a visit warning clears it. At the
            ' end it decides whether focus moves to the procedure textbox of the last row.
            Dim bPatientSearched As Boolean = True

            ' Later code sets this to 1 or 2 from hfPendingSelection. With 1 the client runs
            ' LoadProcedure(); with 2 the pending detail view opens.
            Dim intDoccalledFrom As Integer = 0

            '----to hide from patient search
            chkClsReq.Visible = False

            ' The bill type list is enabled only when Cmodule and module are neither NS, LR nor RD
            ' and "from" is neither disbill nor op. In every other case its enabled state is left
            ' as it was.
            If Not (Request.Item("Cmodule") = "NS") And Not (Request.Item("module") = "NS") And Not (Request.Item("Cmodule") = "NS") And Not (Request.Item("module") = "NS") And Not (Request.Item("Cmodule") = "LR") And Not (Request.Item("module") = "LR") And Not (Request.Item("from") = "disbill") And Not (Request.Item("from") = "op") And Not (Request.Item("Cmodule") = "RD") And Not (Request.Item("module") = "RD") Then
                ddlBill.Enabled = True
            End If

            btCancel.Visible = False
            ' Outside the LR module, hfOpCreditColl takes MHC_OPCREDITCOLL from the first row, or
            ' "N" when that value is DBNull. If there are no rows the field is left unchanged.
            If Not (Request.Item("Cmodule") = "LR") And Not (Request.Item("module") = "LR") Then
                Dim Assame As DataTable
                Assame = objBIllingBLL.GetAssameBillType(mhCode)
                If Assame.Rows.Count > 0 Then
                    hfOpCreditColl.Value = IIf(IsDBNull(Assame.Rows(0)("MHC_OPCREDITCOLL")), "N", Assame.Rows(0)("MHC_OPCREDITCOLL"))
                End If
            End If

            If txtPatientID.Value.Trim.Length > 0 Then
                Dim objPatNoConversion As New PatientBLL
                ' The typed number goes through PatientNumberConvert and is copied to
                ' hidPatientID. It is also written back to the browser input;
                ' JavaScriptStringEncode keeps any quotes inside the script string.
                txtPatientID.Value = objPatNoConversion.PatientNumberConvert(txtPatientID.Value.Trim)
                hidPatientID.Value = txtPatientID.Value
                RunScript("$('#txtPatientID').val('" + HttpUtility.JavaScriptStringEncode(txtPatientID.Value) + "');", False)
            End If

            If String.IsNullOrEmpty(txtPatientID.Value) Then
                ' This only warns. The method does not return here, so the checks below run with
                ' the empty number.
                _genfun.RunScript(Me, "ShowError('Warning','Enter Patient ID');", False)
                txtPatientID.Focus()
            End If

            If hidpkcode.Value = "" Then
                ' The patient's pending requests of every type are listed only when hidpkcode is
                ' empty.
                SearchPatient(txtPatientID.Value, "all")
            End If

            Dim strdeath As String = ""
            strdeath = objRegBLL.CheckDeathOfPatient(txtPatientID.Value, 0)
            ' Any result other than "0" shows the expired warning, but the search goes on.
            If Not strdeath = "0" Then
                _genfun.RunScript(Me, "ShowError('Warning','Patient expired.');", True)

            End If

            Dim strOPCheck As String
            strOPCheck = objRegBLL.CheckValidOpNumber(txtPatientID.Value)
            ' "False" or "0" means the number is not valid. The browser field and hidPatientID are
            ' cleared, the field is enabled and focused, and nothing else for this patient is
            ' loaded.
            If strOPCheck = "False" Or strOPCheck = "0" Then
                _genfun.RunScript(Me, "ShowError('Warning','No such patient.');", True)
                _genfun.RunScript(Me, "$('#txtPatientID').val('');", True)
                hidPatientID.Value = ""
                txtPatientID.Focus()
                txtPatientID.Disabled = False
                Exit Sub
            End If

            Dim strDueCheck As String
            ' The result is either "False", "0" or a due amount. An amount is formatted to
            ' decimalCount places in the confirmation text, for example "250" becomes 250.00 with
            ' two decimals. PatientDue is then called and procedure focus is suppressed.
            strDueCheck = objRegBLL.CheckPharmacyDuePatient(txtPatientID.Value, hfmhcode.Value)

            If Not strDueCheck = "False" AndAlso Not strDueCheck = "0" Then
                _genfun.RunScript(Me, "$('#divconfirmation').text('The patient already have a due of Rs. " & " " & FormatNumber(strDueCheck, decimalCount, , , TriState.False) & "');", True)
                If intDoccalledFrom = 1 Then
                    _genfun.RunScript(Me, "PatientDue('L');", False)
                    intDoccalledFrom = 0
                ElseIf intDoccalledFrom = 2 Then
                    _genfun.RunScript(Me, "PatientDue('D');", False)
                    intDoccalledFrom = 0
                Else
                    _genfun.RunScript(Me, "PatientDue('N');", False)
                End If

                bPatientSearched = False
            End If

            Dim dtEmployeeDetails As DataTable

            ' The first row fills the employee panel. A non-null Deppenduniq marks a dependant,
            ' whose relation comes from Rec_Desc; otherwise the relation shown is "Employee". With
            ' no rows every panel field is cleared and the panel script does not run.
            dtEmployeeDetails = objRegBLL.GetPatientEmployeeDetails(txtPatientID.Value)
            If dtEmployeeDetails.Rows.Count > 0 Then

                Me.txtEDStaff.Text = dtEmployeeDetails.Rows(0)("Emc_Alias")

                Me.txtEDAge.Text = dtEmployeeDetails.Rows(0)("Emn_Ageyrs")
                Me.txtEDCompany.Text = dtEmployeeDetails.Rows(0)("Coc_Name")
                Me.txtEDDepartment.Text = dtEmployeeDetails.Rows(0)("Dpc_Desc")
                Me.txtEDDesignation.Text = dtEmployeeDetails.Rows(0)("Dsc_Desc")
                Me.txtEDDoj.Text = _genfun.GetDateString(dtEmployeeDetails.Rows(0)("Emd_Doj"), "dd/MM/yyyy")
                Me.txtEDName.Text = dtEmployeeDetails.Rows(0)("Emc_Name")
                If Not IsDBNull(dtEmployeeDetails.Rows(0)("Deppenduniq")) Then
                    Me.txtEDRelation.Text = dtEmployeeDetails.Rows(0)("Rec_Desc")
                Else
                    Me.txtEDRelation.Text = "Employee"
                End If
                _genfun.RunScript(Me, "ShowPatientEmpDetail();", False)
            Else
                Me.txtEDStaff.Text = ""

                Me.txtEDAge.Text = ""
                Me.txtEDCompany.Text = ""
                Me.txtEDDepartment.Text = ""
                Me.txtEDDesignation.Text = ""
                Me.txtEDDoj.Text = ""
                Me.txtEDName.Text = ""
                Me.txtEDRelation.Text = ""

            End If

            ' GetBillDate runs first. The repeater is filled only outside replay mode and only
            ' when hfPendingSelection is not "N". AdvanceView with mode 0 lists only advances that
            ' still have a balance, for the HoCode in the session.
            GetBillDate()

            If (hidMode.Value <> "R" Or intDoccalledFrom = -1) And hfPendingSelection.Value <> "N" Then
                FillRepeater("")
            End If
            AdvanceView(0, txtPatientID.Value, Session("HoCode").ToString)

            Loadpatient(txtPatientID.Value, ipno)


            ' Default customer state: label "Customer", no CSS class, disabled. The bill-type
            ' branch further down sets the final state.
            lblCustomer.Text = "Customer"
            txtCustomer.Attributes.Add("class", " ")
            txtCustomer.Disabled = True

            If hidMode.Value <> "R" Then
                ' With pending selection N the procedure list is loaded with no filter. With Y and
                ' at least one pending row in grdproced, the client LoadProcedure path is chosen.
                ' With D the pending detail view is chosen. Y and D both stop the procedure
                ' textbox from taking focus.
                If hfPendingSelection.Value = "N" Then
                    LoadProcedureList(Nothing)
                ElseIf hfPendingSelection.Value = "Y" Then
                    If grdproced.Rows.Count >= 1 Then
                        intDoccalledFrom = 1
                        bPatientSearched = False
                    End If
                ElseIf hfPendingSelection.Value = "D" Then
                    intDoccalledFrom = 2
                    bPatientSearched = False
                End If
            End If
            ' The patient number stays disabled only when Cmodule is NS.
            If Not (Request.Item("Cmodule") = "NS") Then
                txtPatientID.Disabled = False
            End If
            If _
                (Request.Item("Cmodule") = "LR") Or
                (Request.Item("module") = "LR") Then
                ' In the LR module, an InPatient bill type while the mode label reads OP means the
                ' patient is not admitted. The message and AdmittedPatient script run, scheme
                ' entry and Save are disabled, and the search stops.
                If ddlBill.SelectedValue = "I" And lblBillMode.InnerText = "OP" Then
                    _genfun.RunScript(Me, "$('#divAdmn').text('Patient is not admitted');", True)
                    If intDoccalledFrom = 1 Then
                        _genfun.RunScript(Me, "AdmittedPatient('L');", False)
                        intDoccalledFrom = 0
                    ElseIf intDoccalledFrom = 2 Then
                        _genfun.RunScript(Me, "AdmittedPatient('D');", False)
                        intDoccalledFrom = 0
                    Else
                        _genfun.RunScript(Me, "AdmittedPatient('N');", False)
                    End If
                    chkScheme.Checked = False
                    txtScheme.Value = ""
                    txtScheme.Disabled = True
                    chkScheme.Disabled = True
                    btSave.Enabled = False
                    Exit Sub
                End If
            End If

            ' Option 1 queues LoadProcedure() through a new GenFunction instance. Option 2 calls
            ' btDetailView_ServerClick, which lists the pending requests if needed and opens their
            ' dialog.
            If intDoccalledFrom = 1 Then
                Dim genfun As New Cylaza.Mediware.CAS.Core.GenFunction
                genfun.RunScript(Me, "LoadProcedure();", True)
            ElseIf intDoccalledFrom = 2 Then
                btDetailView_ServerClick(sender, e)
            End If

            ' Without insurance (hfinsslno empty) the patient's available discount shows only when
            ' it is not "0": "150.00" is shown as-is, and "0" hides the label. With insurance the
            ' label is hidden and reset to 0.00.
            If hfinsslno.Value = "" Then
                Dim strDiscountAvail As String = ""
                strDiscountAvail = objBIllingBLL.GetAvailablePatientAvailableDiscount(txtPatientID.Value)
                If strDiscountAvail = "0" Then
                    strDiscountAvail = "0"
                    lblAvailableDiscount.Visible = False
                End If
                If Not strDiscountAvail = "0" Then
                    lblAvailableDiscount.Visible = True
                    lblAvailableDiscount.InnerText = strDiscountAvail
                End If
            Else
                lblAvailableDiscount.Visible = False
                lblAvailableDiscount.InnerText = "0.00"
            End If


            ' A new bill number is generated, and editing is switched off because a new bill has
            ' nothing to edit, delete or print yet.
            GenerateBillNo()
            EnableEditting(False)

            linkedPatient(txtPatientID.Value)
            PatientBillSearch(txtPatientID.Value)

            Dim strAdmissionNo As String = ""

            ' The check returns "N" for a patient who is not admitted and an admission number
            ' otherwise. That value is kept in ipno and hdipno. The cash-limit check, the
            ' automatic package load and btSearchByPack_ServerClick all read it from there.
            strAdmissionNo = objBIllingBLL.CheckPatientAdmittedStatus(txtPatientID.Value)

            ipno = strAdmissionNo
            hdipno.Value = ipno
            If strAdmissionNo <> "N" Then


                If Not (Request.Item("Cmodule") = "NS") And Not (Request.Item("module") = "NS") Then
                    _genfun.RunScript(Me, "ShowError('Warning','Patient admitted');", True)
                End If
                ' For an admitted patient the mode label becomes IP. If hfIpcredittype is "Y" the
                ' bill type is forced to I; otherwise the first bill type is selected and the list
                ' is enabled. Bed, bed code and room come from the first row of the bed query, and
                ' a null RMC_DESC leaves the room blank.
                lblBillMode.InnerText = "IP"

                If hfIpcredittype.Value = "Y" Then
                    ddlBill.SelectedValue = "I"
                Else
                    ddlBill.SelectedIndex = 0
                    ddlBill.Enabled = True
                End If
                AdmissionDt = objBIllingBLL.GetAdmittedPatientBedNo(ipno)
                If AdmissionDt.Rows.Count > 0 Then
                    lblBedNumber.InnerText = AdmissionDt.Rows(0)("bdc_no").ToString
                    hfbdcode.Value = AdmissionDt.Rows(0)("bd_code").ToString
                    If Not IsDBNull(AdmissionDt.Rows(0)("RMC_DESC")) Then
                        lblRoom.InnerText = AdmissionDt.Rows(0)("RMC_DESC")
                    Else
                        lblRoom.InnerText = ""
                    End If
                End If

                patientbed = "Y"
            Else

                ' The NS module bills only admitted patients, so a patient who is not admitted is
                ' rejected here (opened as Cmodule=NS too, which fixes the bill type to InPatient).
                If (Request.Item("module") = "NS") Or (Request.Item("Cmodule") = "NS") Then
                    _genfun.RunScript(Me, "ShowError('Warning','Patient not admitted');", False)
                    txtPatientID.Focus()
                    DisableControlsOnLoad()
                    Exit Sub
                End If

                ' For a patient who is not admitted, bed and room are cleared and ipno is emptied.
                ' hdipno keeps "N", which the checks below test.
                lblBedNumber.InnerText = ""
                lblRoom.InnerText = ""
                ipno = ""
                lblBillMode.InnerText = "OP"

            End If
            '---cash credit limit
            checkcashlimit = ""
            ' The cash limit is checked only when hdipno is not "N", which means the patient is
            ' admitted. A result of "0" counts as no message.
            If Not (hdipno.Value = "N") Then

                Dim objIPbill As New IPAdmissionBLL

                checkcashlimit = objIPbill.CheckCashLimit(0, "A", hdipno.Value, Session("HoCode"), 0)
                If checkcashlimit = "0" Then
                    checkcashlimit = ""
                End If
            End If

            ' A block row with message text and PTC_STOP "N" only warns, adds "Patient admitted"
            ' when hdipno holds an admission number, and focuses the procedure textbox. Any other
            ' block row shows "Patient blocked" and ends the search; focus returns to the patient
            ' number only when Val(strDueCheck) is 0, which is the case for "False" and "0". The
            ' block text is HTML-encoded and then script-encoded, so it shows as text inside the
            ' quoted argument.
            PatientBlockDt = objRegBLL.CheckBlockPatient(txtPatientID.Value)
            If PatientBlockDt.Rows.Count > 0 Then
                strBlockData = PatientBlockDt.Rows(0)("PtMsg").ToString
                strStopFlag = PatientBlockDt.Rows(0)("PTC_STOP").ToString
                If Not strBlockData = "" And strStopFlag = "N" And Not hdipno.Value = "N" Then
                    _genfun.RunScript(Me, "ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(HttpUtility.HtmlEncode(strBlockData)) & " <br /> Patient admitted " & IIf(checkcashlimit = "", "", " <br />" & checkcashlimit) & "');", False)
                    ' RptProcedReq.Controls(Count - 1) is the last entry in the repeater's control
                    ' collection, and its first child holds the TxtProcedurelist input being
                    ' focused.
                    DirectCast(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtProcedurelist"), HtmlInputText).Focus()
                ElseIf Not strBlockData = "" And strStopFlag = "N" Then
                    _genfun.RunScript(Me, "ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(HttpUtility.HtmlEncode(strBlockData)) & IIf(checkcashlimit = "", "", " <br />" & checkcashlimit) & "');", False)
                    DirectCast(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtProcedurelist"), HtmlInputText).Focus()
                Else
                    _genfun.RunScript(Me, "ShowError('Warning','Patient blocked. " & HttpUtility.JavaScriptStringEncode(HttpUtility.HtmlEncode(strBlockData)) & IIf(checkcashlimit = "", "", " <br />" & checkcashlimit) & "');", False)
                    If Val(strDueCheck) = 0 Then
                        Me.txtPatientID.Focus()
                    End If
                    Exit Sub
                End If
            Else
                ' With no block row, an admitted patient's cash-limit message is shown on its own.
                If checkcashlimit <> "" Then
                    _genfun.RunScript(Me, "ShowError('Warning','Patient admitted.<br />" & checkcashlimit & "');", True)
                End If
            End If

            If ddlBill.SelectedValue = "M" Then             'MedPack
                lblCustomer.Text = "Compli.Type"
                txtCustomer.Disabled = False
                txtCustomer.Attributes.Add("class", "Mandatory")
            ElseIf ddlBill.SelectedValue = "R" Then
                If lblBillMode.InnerText = "IP" Then

                    If hfIpcredittype.Value = "Y" Then
                        ddlBill.SelectedValue = "I"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If

                Else
                    lblCustomer.Text = "Customer"
                    If hidinsslno.Value = "" Then
                        txtCustomer.Disabled = False
                    End If
                    txtCustomer.Attributes.Add("class", "Mandatory")

                End If
            ElseIf ddlBill.SelectedValue = "O" Then
                ' OnPatientNumberEntry returns a visit status. Codes 3 (no visit for the doctor),
                ' 4 (already billed) and 5 (OP final bill under way) warn and suppress procedure
                ' focus. Code 7 asks about the previous day's visit. Any other code shows nothing.
                visitStatus = OnPatientNumberEntry("")
                If visitStatus = 3 Then
                    _genfun.RunScript(Me, "ShowError('Warning','No visit for the doctor " + HttpUtility.JavaScriptStringEncode(txtDoctor.Value) + "');", False)
                    bPatientSearched = False
                ElseIf visitStatus = 4 Then
                    _genfun.RunScript(Me, "ShowError('Warning','Already billed for the doctor " + HttpUtility.JavaScriptStringEncode(txtDoctor.Value) + "');", False)
                    bPatientSearched = False
                ElseIf visitStatus = 5 Then
                    _genfun.RunScript(Me, "ShowError('Warning','OP final bill prepared/started preparation against doctor " + HttpUtility.JavaScriptStringEncode(txtDoctor.Value) + "');", False)
                    bPatientSearched = False
                ElseIf visitStatus = 7 Then
                    ' Code 7 offers the previous day instead. For example, a visit date of
                    ' 15/03/2020 asks about 14/03/2020. The displayed text and the date passed to
                    ' ShowVisitConfirmation use invariant dd/MM/yyyy.
                    _genfun.ConvertToDate(hidVisitDate.Value, visitDate, "dd/MM/yyyy")
                    _genfun.RunScript(Me, "$('#divConfVisit').text('No open visit found on " + visitDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + ", Do you want to continue with the visit on " _
                            + visitDate.AddDays(-1).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "');", False)
                    _genfun.RunScript(Me, "ShowVisitConfirmation('" + visitDate.AddDays(-1).ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "');", False)
                End If
                lblCustomer.Text = "Customer"
                txtCustomer.Attributes.Add("class", " ")
                txtCustomer.Disabled = True
            Else
                lblCustomer.Text = "Customer"
                txtCustomer.Attributes.Add("class", " ")
                txtCustomer.Disabled = True
            End If

            ' This overrides the Disabled settings above. Only bill types R and M (whose
            ' complimentary type is mandatory) leave the customer field editable, whether or not
            ' insurance is present.
            If ddlBill.SelectedValue = "R" Or ddlBill.SelectedValue = "M" Then
                txtCustomer.Disabled = False
            Else
                txtCustomer.Disabled = True
            End If

            ' The credit limit is read only after the bill type and customer state are settled.
            GetCreditLimit()

            ' The package is reloaded automatically only when a package is chosen and the patient
            ' is not admitted. btSearchByPack_ServerClick makes the same admission check through
            ' hdipno.
            If Not (hidPackage.Value.Trim = "") And strAdmissionNo = "N" Then   ' ip no check added bec package cant be given for an admitted patient
                btSearchByPack_ServerClick(sender, e)
            End If

            ' Bill types C and M hide every copay element. For other types with insurance,
            ' hfcopabased picks one of three sections to show: N for net, G for gross, D for
            ' discount after copay. Any other value leaves them as they are.
            If ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Then
                _genfun.RunScript(Me, "$('.CopayClass').hide();", True)
            Else

                '-- Displaying Copayment Calculation base fields like DivCopayNet,DivCopayGross ..
                If hfinsslno.Value <> "" Then
                    If hfcopabased.Value = "N" Then
                        _genfun.RunScript(Me, "$('#DivCopayNet').show(); $('#DivCopayGross').hide();$('#DivDiscountAftCopay').hide();", True)
                    ElseIf hfcopabased.Value = "G" Then
                        _genfun.RunScript(Me, "$('#DivCopayGross').show(); $('#DivCopayNet').hide();$('#DivDiscountAftCopay').hide();", True)
                    ElseIf hfcopabased.Value = "D" Then
                        _genfun.RunScript(Me, "$('#DivDiscountAftCopay').show(); $('#DivCopayNet').hide();$('#DivCopayGross').hide();", True)
                    End If
                End If
            End If

            ' The NS and RD modules offer Unhold instead of Hold; every other entry point offers
            ' Hold.
            If Request.Item("Cmodule") = "NS" Or Request.Item("module") = "NS" Or (Request.Item("Cmodule") = "RD" Or Request.Item("module") = "RD") Then
                btnUnhold.Visible = True
                btnHold.Visible = False
            Else
                btnUnhold.Visible = False
                btnHold.Visible = True
            End If

            DisableControlsOnLoad()

            Dim dtdoc As DataTable
            ' The referring doctor and hospital come from the first row found for this visit,
            ' site, patient and doctor. With no row all four fields are cleared.
            dtdoc = New BillingBLL().GetRefhospitaldoctor(hdvisitslno.Value, mhCode, txtPatientID.Value.Trim, hidDocCode.Value)
            If dtdoc.Rows.Count > 0 Then
                txtRefDoctor.Value = dtdoc.Rows(0)("DOC_NAME").ToString
                hidRefDoctor.Value = dtdoc.Rows(0)("VSC_REFREQDOCODE").ToString
                txtRefHospital.Value = dtdoc.Rows(0)("RHC_DESC").ToString
                hidRefHospital.Value = dtdoc.Rows(0)("VSC_REFREQHOCODE").ToString

            Else

                txtRefDoctor.Value = ""
                hidRefDoctor.Value = ""
                txtRefHospital.Value = ""
                hidRefHospital.Value = ""

            End If
            '---Focus for procedure
            Dim ctlTest As Control
            ' The last control of the procedure repeater is the row that gets focus and whose
            ' category textbox state is set below.
            ctlTest = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1)

            If bPatientSearched Then
                CType(ctlTest.Controls(0).FindControl("TxtProcedurelist"), HtmlInputText).Focus()
            End If
            '---

            If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                ' The category textbox is enabled when hidaliasbased is A or C, or when it is N
                ' and hidcatselectstatatus is Y. Every other combination disables it.
                CType(ctlTest.Controls(0).FindControl("TxtCategoryList"), System.Web.UI.HtmlControls.HtmlInputText).Disabled = False
            ElseIf (hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N") Then
                CType(ctlTest.Controls(0).FindControl("TxtCategoryList"), System.Web.UI.HtmlControls.HtmlInputText).Disabled = False
            ElseIf (hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N") Then
                CType(ctlTest.Controls(0).FindControl("TxtCategoryList"), System.Web.UI.HtmlControls.HtmlInputText).Disabled = True
            Else
                CType(ctlTest.Controls(0).FindControl("TxtCategoryList"), System.Web.UI.HtmlControls.HtmlInputText).Disabled = True
            End If

            ctlTest = Nothing

            ' Staff credit settings run only without insurance, and only when the bill type is not
            ' R or payroll is N.
            If (Not (ddlBill.SelectedValue = "R") Or hidPayroll.Value = "N") And hidinsslno.Value = "" Then
                _genfun.RunScript(Me, "StaffCreditSetting();", True)
            End If

            ' In replay mode, each row whose hidRemovd is not 1 and that has a procedure code is
            ' priced again for the current scheme, bed flag and hfrccode. Sc_Status "Y" ticks
            ' chkInsured, and Pdn_Rate goes into hidrte. CheckInsurance then runs for the row even
            ' when no details came back.
            If hidMode.Value = "R" Then

                Dim dtProcedureDet As DataTable

                For RItem As Integer = 0 To RptProcedReq.Items.Count - 1
                    If CType(RptProcedReq.Items(RItem).FindControl("hidRemovd"), HtmlInputHidden).Value <> 1 Then
                        Dim ProcCode = CType(RptProcedReq.Items(RItem).FindControl("hidProcdreCode"), HtmlInputHidden).Value
                        If ProcCode <> "" Then
                            dtProcedureDet = objBIllingBLL.GetProcedureDetails(ProcCode, hfmhcode.Value, hfSchemeCode.Value, patientbed, hfrccode.Value)

                            If dtProcedureDet.Rows.Count > 0 Then
                                If dtProcedureDet.Rows(0)("Sc_Status").ToString = "Y" Then
                                    CType(RptProcedReq.Items(RItem).FindControl("chkInsured"), HtmlInputCheckBox).Checked = True
                                Else
                                    CType(RptProcedReq.Items(RItem).FindControl("chkInsured"), HtmlInputCheckBox).Checked = False
                                End If
                                CType(RptProcedReq.Items(RItem).FindControl("hidrte"), HtmlInputHidden).Value = dtProcedureDet.Rows(0)("Pdn_Rate").ToString
                            End If
                            CheckInsurance("I", RItem, "N")
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            ' Exceptions are logged with the method name, message and request URL, and are not
            ' rethrown. Controls and scripts set before the failing step stay as they are on the
            ' returned page.
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Lists the patient's pending procedure requests (ptype IP, OP or all) in grdproced and, with
    ''' their pending items under each, in rptPendingHead. The patient and type are kept in hdptno
    ''' and hdptype, from which the grid's paging reloads the list.
    ''' </summary>
    Private Sub SearchPatient(ByVal ptno As String, ByVal ptype As String)
        Try
            hdptno.Value = ptno
            hdptype.Value = ptype
            ' The grid and the header repeater are bound to the same table, so header item i
            ' matches row i of dtPending. The detail loop depends on that match.
            Dim dtPending As DataTable = _billingBLL.GetPendingRequests(ptno, ptype, mhCode)
            grdproced.DataSource = dtPending
            grdproced.DataBind()
            rptPendingHead.DataSource = dtPending
            rptPendingHead.DataBind()
            Dim dtItems As DataTable = _billingBLL.GetPendingRequestItems(ptno, ptype, mhCode)
            For i As Integer = 0 To rptPendingHead.Items.Count - 1
                Dim rptDetail As WebControls.Repeater = CType(rptPendingHead.Items(i).FindControl("rptPendingDetail"), WebControls.Repeater)
                ' Each header's detail repeater shows only the items of its own request. For
                ' example, PR_SLNO 12 gives the filter "PR_SLNO = 12". With no pending rows the
                ' loop does not run.
                rptDetail.DataSource = New DataView(dtItems, "PR_SLNO = " & dtPending.Rows(i)("PR_SLNO").ToString, "", DataViewRowState.CurrentRows)
                rptDetail.DataBind()
            Next
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The patient's advances in grdAdvance, each with its balance and an amount to adjust (0 to
    ''' start with); hidTotalAdvance holds the total balance and hdnisadv whether there is any. With
    ''' mode 0 only advances with a balance are listed, otherwise all of them.
    ''' </summary>
    Private Sub AdvanceView(ByVal mode As Integer, ByVal ptno As String, ByVal mhcode As String)
        Try
            Dim dtAdvance As DataTable = _billingBLL.GetPatientAdvances(ptno, mhcode, mode)
            Dim totalAdvance As Decimal = 0
            ' The added Advance column is the editable amount to adjust, and starts at zero
            ' formatted to decimalCount places. For example, balances 500 and 250.5 give
            ' hidTotalAdvance 750.50 with two decimals and hdnisadv "Y". No rows, or balances
            ' adding to zero, give "N".
            dtAdvance.Columns.Add("Advance")
            For Each dr As DataRow In dtAdvance.Rows
                dr("Advance") = FormatNumber(0, decimalCount, , , TriState.False)
                totalAdvance += Convert.ToDecimal(dr("BALANCE"))
            Next
            grdAdvance.DataSource = dtAdvance
            grdAdvance.DataBind()
            hidTotalAdvance.Value = FormatNumber(totalAdvance, decimalCount, , , TriState.False)
            hdnisadv.Value = IIf(totalAdvance > 0, "Y", "N")
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The patients linked to this one, listed in rptlinkedpatient.
    ''' </summary>
    Private Sub linkedPatient(ByVal ptno As String)
        Try
            ' btlinked_ServerClick reads this list back to choose the patient to switch to.
            rptlinkedpatient.DataSource = _billingBLL.GetLinkedPatients(ptno)
            rptlinkedpatient.DataBind()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Switches between editing a saved bill (True) and entering a new one (False): a new bill has
    ''' nothing to edit, delete or print yet. Editing a saved bill applies the user's rights again.
    ''' </summary>
    Private Sub EnableEditting(ByVal bEdit As Boolean)
        Try
            btEdit.Enabled = bEdit
            btDelete.Enabled = bEdit
            btnPrint.Enabled = bEdit
            ' EditDelRights runs only when editing is switched on, after the three buttons have
            ' been enabled.
            If bEdit Then EditDelRights("")
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the detail view of the pending requests (divPendingList), listing them first when
    ''' they are not listed yet.
    ''' </summary>
    Protected Sub btDetailView_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btDetailView.ServerClick
        Try
            ' If the list is still empty after searching, no dialog opens and the user sees
            ' nothing.
            If rptPendingHead.Items.Count = 0 Then SearchPatient(txtPatientID.Value, "all")
            If rptPendingHead.Items.Count > 0 Then
                _genfun.RunScript(Me, "$('#divPendingList').dialog({ modal: true, width: '80%' });", True)
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the procedures of the package chosen in txtPackage (hidPackage) as the bill lines. A
    ''' package cannot be given to an admitted patient.
    ''' </summary>
    Protected Sub btSearchByPack_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btSearchByPack.ServerClick
        Try
            If hidPackage.Value.Trim = "" Then
                _genfun.RunScript(Me, "ShowError('Warning','Select a package');", False)
            ElseIf hdipno.Value <> "" And hdipno.Value <> "N" Then
                _genfun.RunScript(Me, "ShowError('Warning','Package cannot be given for an admitted patient');", False)
            Else
                ' The package field is locked only when LoadProcedureByPackage reports success, so
                ' a failed load leaves it editable for another choice.
                If LoadProcedureByPackage(mhCode, hidPackage.Value.Trim, "N", "", "", "N") Then txtPackage.Disabled = True
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The items ticked in the pending list (each request's rptPendingDetail), by request and procedure.
    ''' </summary>
    Private Function PendingItemsTicked() As List(Of InvestigationDto)
        Dim items As New List(Of InvestigationDto)
        For Each head As WebControls.RepeaterItem In rptPendingHead.Items
            ' Ticks are read from the posted detail repeaters. If nothing is ticked the list comes
            ' back empty and the callers do nothing.
            For Each detail As WebControls.RepeaterItem In CType(head.FindControl("rptPendingDetail"), WebControls.Repeater).Items
                If CType(detail.FindControl("chkIndItem"), HtmlInputCheckBox).Checked Then
                    items.Add(New InvestigationDto With {.PRSlno = CType(detail.FindControl("hdnItemPrSlno"), HtmlInputHidden).Value, .ProcedureCode = CType(detail.FindControl("hdnPendingprocedure_PdCode"), HtmlInputHidden).Value})
                End If
            Next
        Next
        Return items
    End Function

    ''' <summary>
    ''' Removes the items ticked in the pending list from their requests and reads the list again.
    ''' </summary>
    Protected Sub btDeleteItem_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btDeleteItem.ServerClick
        Try
            ' The ticks must be read before SearchPatient rebinds the repeaters, because rebinding
            ' replaces the items and drops their ticks. The reload uses the patient and type from
            ' the last listing.
            For Each item As InvestigationDto In PendingItemsTicked()
                _billingBLL.DeleteRequestItem(item.PRSlno, item.ProcedureCode)
            Next
            SearchPatient(hdptno.Value, hdptype.Value)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the requests ticked in the pending list (chkAllitem) and reads the list again.
    ''' </summary>
    Protected Sub btDeleteRequest_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btDeleteRequest.ServerClick
        Try
            For Each head As WebControls.RepeaterItem In rptPendingHead.Items
                ' Requests are cancelled by the hdnPrSlno of each ticked header, before the rebind
                ' clears the ticks.
                If CType(head.FindControl("chkAllitem"), HtmlInputCheckBox).Checked Then _billingBLL.CancelRequest(CType(head.FindControl("hdnPrSlno"), HtmlInputHidden).Value)
            Next
            SearchPatient(hdptno.Value, hdptype.Value)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Makes the patient ticked in the linked patients (rptlinkedpatient) the bill's patient: the
    ''' number goes to txtPatientID and the patient is searched as btSearch searches one.
    ''' </summary>
    Protected Sub btlinked_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btlinked.ServerClick
        Try
            ' Only the first ticked linked patient is used. The search runs with this button's
            ' sender and arguments, and the method returns right after. If nothing is ticked the
            ' warning is shown instead.
            For Each item As WebControls.RepeaterItem In rptlinkedpatient.Items
                If CType(item.FindControl("chkcheck"), WebControls.CheckBox).Checked Then
                    txtPatientID.Value = CType(item.FindControl("hdnptno"), HtmlInputHidden).Value
                    btSearch_ServerClick(sender, e)
                    Exit Sub
                End If
            Next
            _genfun.RunScript(Me, "ShowError('Warning','Select a linked patient');", False)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
