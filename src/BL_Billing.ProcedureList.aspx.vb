Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data
Imports bl
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Class BL_Billing
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds the bill's procedure table from the ticked rows of grdproced, or from every entry of
    ''' prlst when a list is given. It then binds the table to RptProcedReq and sets the gross, net
    ''' and payable labels. Lab and radiology items are expanded into one row per unit. A package
    ''' procedure for a patient who is not admitted ends the method early and hands over to
    ''' LoadProcedureByPackage.
    ''' </summary>
    Private Sub LoadProcedureList(Optional ByVal prlst As List(Of InvestigationDto) = Nothing)
        ' Because everything below runs inside this Try and the Catch never rethrows, callers such
        ' as btSelectItem_ServerClick carry on after a failed load. Whatever the method had
        ' already set on the page stays as it was when the failure happened.
        Try
            ' ipno only copies the admission status text, so for an admitted patient it is the
            ' same IP number that hdipno receives below.
            Dim ipno As String = ""
            Dim PtAdmstatus As String = ""

            ' objbill serves the admission check and the BL_Procedure lookups. The per-row
            ' procedure details come from billBLL, and the package path uses _billingBLL.
            Dim objbill As New BillingBLL
            ' IPOP stays empty for a patient who is not admitted and becomes Y otherwise. It is
            ' passed unchanged to every GetProcedureDetails call made while rows are built.
            Dim IPOP As String = ""

            Dim pri As String = ""
            Dim prno As String = ""
            ' The patient is identified only by the txtPatientID text, so the status reflects
            ' whatever number that box held at postback.
            PtAdmstatus = objbill.CheckPatientAdmittedStatus(txtPatientID.Value)
            ipno = PtAdmstatus
            ' hdipno is cleared first and filled only for an admitted patient.
            hdipno.Value = ""

            ' CheckPatientAdmittedStatus returns N for a patient who is not admitted. Any other
            ' value is taken as the IP number and kept in hdipno.
            If PtAdmstatus <> "N" Then
                ' The IP label set here can change again for each item: the NS branch and the
                ' admitted-patient block after each item both rewrite lblBillMode from the
                ' returned rows.
                lblBillMode.InnerText = "IP"

                ' An admitted patient whose hfIpcredittype is Y gets bill type I.
                If hfIpcredittype.Value = "Y" Then
                    ddlBill.SelectedValue = "I"
                End If

                IPOP = "Y"
                hdipno.Value = ipno
            End If
            ' pri collects the processed serial numbers for hidPrslno. In IP mode it starts with
            ' I, and the first serial is appended with no separator: serials 12 and 15 give
            ' I12,15,.
            If lblBillMode.InnerText = "IP" And (ddlBill.SelectedValue <> "C" Or ddlBill.SelectedValue <> "M") Then
                pri = "I"
            End If
            EditDelRights("")
            ' Nothing is loaded when the grid is empty, even if prlst is supplied; the repeater is
            ' then bound to an empty table.
            If grdproced.Rows.Count > 0 Then

                ' Every column is added by name alone, which makes it a String column. The 0
                ' placeholders and the decimal rqty written later are therefore stored as text.
                ' The names are the same ones NewLine, LineTable and btSplitQty_ServerClick use,
                ' so the repeater binds the same fields whichever method built its rows.
                Dim Rrdt As DataTable
                Rrdt = New DataTable
                Dim pkstrVal As String = ""
                Rrdt.Columns.Add("DataSlno")
                Rrdt.Columns.Add("Slno")
                Rrdt.Columns.Add("Category")
                Rrdt.Columns.Add("CategoryCode")
                Rrdt.Columns.Add("Procedure")
                Rrdt.Columns.Add("ProcedureCode")
                Rrdt.Columns.Add("Lab")
                Rrdt.Columns.Add("LabCode")
                Rrdt.Columns.Add("Units")
                Rrdt.Columns.Add("Rate")
                Rrdt.Columns.Add("Disc%")
                Rrdt.Columns.Add("DiscAmt")
                Rrdt.Columns.Add("NetAmt")
                Rrdt.Columns.Add("Ded%")
                Rrdt.Columns.Add("Deduct")
                Rrdt.Columns.Add("Co%")
                Rrdt.Columns.Add("CoPayAmt")
                Rrdt.Columns.Add("DiscAuth")
                Rrdt.Columns.Add("DiscAuthCode")
                Rrdt.Columns.Add("Insured")
                Rrdt.Columns.Add("PK")
                Rrdt.Columns.Add("DiscountCategory")
                Rrdt.Columns.Add("DiscountCategoryCode")
                Rrdt.Columns.Add("ProMastSlNo")
                Rrdt.Columns.Add("Saved")
                Rrdt.Columns.Add("Removed")
                Rrdt.Columns.Add("Edited")
                Rrdt.Columns.Add("ItemSlno")
                Rrdt.Columns.Add("BMC_CNT")
                Rrdt.Columns.Add("PickUpBy")
                Rrdt.Columns.Add("PickUpDate")
                Rrdt.Columns.Add("ApprovalCode")
                Rrdt.Columns.Add("CollectedStatus")
                Rrdt.Columns.Add("PAC_REJECT")
                Rrdt.Columns.Add("approvalreqd")
                Rrdt.Columns.Add("pcc_type")
                Rrdt.Columns.Add("CreditExcludeProc")
                Rrdt.Columns.Add("PrPkcode")
                Rrdt.Columns.Add("PrRemark")
                Rrdt.Columns.Add("RateEdit")
                Rrdt.Columns.Add("ToothNo")
                Rrdt.Columns.Add("InsConsult")
                Rrdt.Columns.Add("ProDoCode")
                Rrdt.Columns.Add("SH_DATE")
                Rrdt.Columns.Add("OPC_SLNO")
                Rrdt.Columns.Add("Tax")
                Rrdt.Columns.Add("TaxCode")
                Rrdt.Columns.Add("TaxSalePer")
                Rrdt.Columns.Add("TaxAmt")
                Rrdt.Columns.Add("Sgstper")
                Rrdt.Columns.Add("ChTax")
                Rrdt.Columns.Add("CrTax")
                Rrdt.Columns.Add("SgstCh")
                Rrdt.Columns.Add("SgstCr")
                Rrdt.Columns.Add("CgstCh")
                Rrdt.Columns.Add("CgstCr")
                Rrdt.Columns.Add("AllowZeroRate")
                Rrdt.Columns.Add("ReqQty")
                Rrdt.Columns.Add("SchemeDisc%")
                Rrdt.Columns.Add("Minrate")
                Rrdt.Columns.Add("Maxrate")

                Rrdt.Columns.Add("Orgrate")

                Rrdt.Columns.Add("Cessper")
                Rrdt.Columns.Add("CessAmt")
                Rrdt.Columns.Add("ChCess")
                Rrdt.Columns.Add("CrCess")
                Rrdt.Columns.Add("PickupCode")

                ' mw stays empty outside the RD module and is passed to every BL_Procedure call.
                Dim mw As String = ""
                ' For the RD module, the query-string category is passed to the procedure lookup;
                ' 0 means no category was chosen and falls back to R.
                If Request("Cmodule") = "RD" Or Request("module") = "RD" Then
                    ' If Category is missing from the query string, VB compares the missing value
                    ' as empty text, so the test is true and mw becomes Nothing rather than R.
                    If Request.QueryString("Category") <> "0" Then
                        mw = Request.QueryString("Category")

                    Else
                        mw = "R"

                    End If
                End If

                ' Grossamt is filled only after the loop, from the NetAmt text of every built row,
                ' split copies included.
                Dim Grossamt As Double = 0
                ' The bill date label must be in dd/MM/yyyy form.
                _genfun.ConvertToDate(lblBillDate.InnerText, billDate, "dd/MM/yyyy")
                Dim rxi As Integer = 1
                ' unitstwo is shared by all four row builders and counts the copies made so far of
                ' the current source row. Each builder resets it to 0 once an item's last copy is
                ' added, so the next item starts counting from zero.
                Dim unitstwo As Decimal = 0
                ' With a supplied but empty list, cnt stays 0 and the loop does not run. An empty
                ' table is then bound and every total label shows 0 with decimalCount places, for
                ' example 0.00.
                Dim cnt As Integer = 0
                ' With a supplied list, the loop runs over the list instead of the grid rows.
                If grdproced.Rows.Count > 0 And IsNothing(prlst) Then
                    ' In grid mode cnt counts every grid row, ticked or not. The tick test inside
                    ' the loop chooses which rows are processed.
                    cnt = grdproced.Rows.Count
                ElseIf Not IsNothing(prlst) Then
                    cnt = prlst.Count
                End If
                ' toothno is the position in the PRC_TOOTHNO list for the copy being built. Only
                ' the two non-NS builders read it.
                Dim toothno As Integer = 0
                ' pkCode keeps N unless a package procedure is met. It then takes that procedure's
                ' PK_CODE and is handed to LoadProcedureByPackage.
                Dim pkCode As String = "N"
                Dim proc As String = ""
                ' rateEdit is rewritten for every row built. It is D when a doctor-requested rate
                ' is used and the source row's PDC_RATEDIT otherwise, and that value goes into the
                ' row's RateEdit column.
                Dim rateEdit As String = ""
                ' pcType holds the PCC_TYPE of the source row being built. The split into one row
                ' per unit applies only while it is L or R.
                Dim pcType As String = ""


                Dim toointen As Integer = 0
                hfcreditlimiamt.Value = ""
                ' yir indexes either the grid rows or the list entries, whichever source cnt was
                ' taken from.
                For yir As Integer = 0 To cnt - 1
                    Dim chksel As New CheckBox
                    ' In list mode this new, unattached Label only carries the entry's PRSlno as
                    ' text. In grid mode it is replaced by the row's own lblprsl label.
                    Dim slno As New Label
                    Dim prcd As String = ""
                    Dim rqty As Decimal = 0
                    If IsNothing(prlst) Then
                        ' The grid row template must contain chkcheck. Otherwise FindControl
                        ' returns Nothing and the Checked test below raises, ending the load in
                        ' the Catch.
                        chksel = grdproced.Rows(yir).FindControl("chkcheck")
                        ' When hfPendingSelection is N, every grid row is selected regardless of
                        ' what the user ticked.
                        If hfPendingSelection.Value = "N" Then
                            ' This changes the grid's own checkbox, so the rows also show as
                            ' ticked when the page renders again.
                            chksel.Checked = True
                        End If
                        slno = grdproced.Rows(yir).FindControl("lblprsl")

                    Else
                        ' The PRSlno of the entry is the serial passed to BL_Procedure, and the
                        ' entry's procedure code is passed with it.
                        slno.Text = prlst(yir).PRSlno
                        prcd = prlst(yir).ProcedureCode

                    End If
                    ' From the grid, only ticked rows count. From a supplied list, every entry
                    ' counts, since its placeholder checkbox is never ticked.
                    If chksel.Checked = True Or (Not IsNothing(prlst) AndAlso prlst.Count > 0) Then
                        ' The serial is added before the lookup, so a serial whose lookup returns
                        ' no rows still appears in hidPrslno.
                        pri = pri + slno.Text.Trim() + ","

                        Dim dtproc As DataTable
                        If Not IsNothing(prlst) Then
                            ' With a list, the procedure code narrows the lookup; from the grid,
                            ' an empty code is passed.
                            dtproc = objbill.BL_Procedure(slno.Text, Session("HoCode").ToString(), prcd, hidaliasbased.Value, mw)
                        Else
                            dtproc = objbill.BL_Procedure(slno.Text, Session("HoCode").ToString(), "", hidaliasbased.Value, mw)
                        End If
                        ' A serial that returns no rows is skipped without a message.
                        If dtproc.Rows.Count > 0 Then
                            ' Only the first returned row's PK decides whether the whole serial is
                            ' treated as a package.
                            pkstrVal = dtproc.Rows(0).Item("PK").ToString()
                            ' The PK text is converted to Boolean here, so it must read True or
                            ' False; any other text raises and ends the load in the Catch. A
                            ' package is expanded only for a patient who is not admitted.
                            If pkstrVal And PtAdmstatus = "N" Then
                                ' PK_CODE and ProMastSlNo are also read from the first returned
                                ' row only.
                                pkCode = dtproc.Rows(0).Item("PK_CODE").ToString()
                                Dim proMastSlno As String = dtproc.Rows(0).Item("ProMastSlNo").ToString()

                                Dim pac As String = "Y"
                                If IsNothing(prlst) Then
                                    Dim packageLabel As Label = grdproced.Rows(yir).FindControl("lblPackage")

                                    ' The package name comes from the lblPackage label in the same
                                    ' grid row that was ticked, so the row template must contain
                                    ' that label.
                                    txtPackage.Value = packageLabel.Text
                                End If
                                ' txtPackage is disabled in both modes, even when its text was not
                                ' set here.
                                txtPackage.Disabled = True


                                ' The package's own procedures are loaded through
                                ' LoadProcedureByPackage. The package name is taken from the
                                ' grid label only when no list was supplied.
                                LoadProcedureByPackage(mhCode, pkCode, PtAdmstatus, "", proMastSlno, pac)

                                ' Once a package is loaded, every control inside tbl1item is
                                ' disabled on the client and the Hold button is shown.
                                _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled', 'disabled');", True)
                                btnUnhold.Visible = False
                                btnHold.Visible = True

                                hidPrslno.Value = pri
                                ' Leaves the whole method. Procedures after this one are not
                                ' processed, no totals or insurance checks run here, and hidPrslno
                                ' keeps the serials gathered up to and including this one.
                                Exit Sub
                            Else
                                ' For the NS module, rows are built only when the first returned
                                ' row carries an IP number. Otherwise this procedure adds nothing
                                ' to the bill.
                                If Request("Cmodule") = "NS" Or Request("module") = "NS" Then
                                    If dtproc.Rows(0).Item("IP_NO").ToString() <> "" Then
                                        For ir As Integer = 0 To dtproc.Rows.Count - 1
                                            rxi = 0
                                            ' In this branch the quantity always comes from Units,
                                            ' without the approved-quantity rule used below. A
                                            ' non-numeric Units value raises and is logged by the
                                            ' Catch.
                                            rqty = Convert.ToDecimal(dtproc.Rows(ir).Item("Units").ToString())
                                            ' pcType is read before the row is built, and jumps
                                            ' back to VV or VV1 land after this line. Every copy
                                            ' of the item is therefore tested against the same
                                            ' type.
                                            pcType = dtproc.Rows(ir).Item("PCC_TYPE").ToString()

                                            ' Only the very first row of the whole bill goes
                                            ' through VV; once Rrdt has a row, later items take
                                            ' the VV1 side.
                                            If Rrdt.Rows.Count = 0 Then
' Jumping back to VV re-enters this branch even after the table has rows. This branch and the VV1
' branch build the same row, except that only this one sets hfProCode.
VV:                                             Dim rRow As DataRow = Rrdt.NewRow
                                                ' Both numbers are taken before the row is added.
                                                ' Rows are therefore numbered 1, 2, 3 in insertion
                                                ' order, split copies included.
                                                rRow.Item("DataSlno") = Rrdt.Rows.Count + 1
                                                rRow.Item("Slno") = Rrdt.Rows.Count + 1
                                                ' Alias mode A or C uses PDC_ALIAS. Mode N uses
                                                ' Category whether category selection is Y or N. Any
                                                ' other mode falls back to PDC_ALIAS.
                                                If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                                                    rRow.Item("Category") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                    rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                ElseIf hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                                                    rRow.Item("Category") = dtproc.Rows(ir).Item("Category").ToString()
                                                    rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("CategoryCode").ToString()

                                                ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                                                    rRow.Item("Category") = dtproc.Rows(ir).Item("Category").ToString()
                                                    rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("CategoryCode").ToString()
                                                Else
                                                    rRow.Item("Category") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                    rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                End If
                                                rRow.Item("Procedure") = dtproc.Rows(ir).Item("Procedure").ToString()
                                                proc = dtproc.Rows(ir).Item("Procedure").ToString()
                                                rRow.Item("ProcedureCode") = dtproc.Rows(ir).Item("ProcedureCode").ToString()
                                                rRow.Item("Lab") = dtproc.Rows(ir).Item("Lab").ToString()
                                                rRow.Item("LabCode") = dtproc.Rows(ir).Item("LabCode").ToString()


                                                ' Split rows always carry one unit, while the total
                                                ' requested quantity is kept in ReqQty.
                                                If pcType = "L" Or pcType = "R" Then
                                                    rRow.Item("Units") = "1.000"
                                                Else
                                                    ' Units of other types keep three decimals with the
                                                    ' default digit grouping, so 2 becomes 2.000.
                                                    rRow.Item("Units") = FormatNumber(dtproc.Rows(ir).Item("Units").ToString(), 3, , , )
                                                End If

                                                If Convert.ToDouble(dtproc.Rows(ir).Item("PRN_DOCREQRATE")) > 0 Then
                                                    rateEdit = "D"
                                                    ' decimalCount sets the decimal places of every
                                                    ' amount. With 2, a rate of 150 is stored as 150.00.
                                                    rRow.Item("Rate") = FormatNumber(dtproc.Rows(ir).Item("PRN_DOCREQRATE").ToString(), decimalCount, , , False)
                                                Else
                                                    rRow.Item("Rate") = FormatNumber(dtproc.Rows(ir).Item("Rate").ToString(), decimalCount, , , False)
                                                    rateEdit = dtproc.Rows(ir).Item("PDC_RATEDIT").ToString()
                                                End If

                                                rRow.Item("Disc%") = FormatNumber(dtproc.Rows(ir).Item("Disc").ToString(), decimalCount, , , False)
                                                rRow.Item("SchemeDisc%") = FormatNumber(dtproc.Rows(ir).Item("Disc").ToString(), decimalCount, , , False)
                                                rRow.Item("DiscAmt") = FormatNumber(dtproc.Rows(ir).Item("DiscAmt").ToString(), decimalCount, , , False)
                                                ' Group digits are turned off, so amounts are stored
                                                ' as plain text such as 1500.00. The NetAmt text is
                                                ' summed back into Grossamt after the loop.
                                                rRow.Item("NetAmt") = FormatNumber(dtproc.Rows(ir).Item("NetAmt").ToString(), decimalCount, , , False)
                                                rRow.Item("Ded%") = FormatNumber(dtproc.Rows(ir).Item("Ded").ToString(), decimalCount, , , False)
                                                rRow.Item("Deduct") = FormatNumber(dtproc.Rows(ir).Item("Deduct").ToString(), decimalCount, , , False)
                                                rRow.Item("Co%") = FormatNumber(dtproc.Rows(ir).Item("Co").ToString(), decimalCount, , , False)
                                                rRow.Item("CoPayAmt") = FormatNumber(dtproc.Rows(ir).Item("CoPayAmt").ToString(), decimalCount, , , False)
                                                rRow.Item("DiscAuth") = dtproc.Rows(ir).Item("DiscAuth").ToString()
                                                rRow.Item("DiscAuthCode") = dtproc.Rows(ir).Item("DiscAuthCode").ToString()
                                                rRow.Item("DiscountCategory") = dtproc.Rows(ir).Item("DiscountCategory").ToString()
                                                rRow.Item("DiscountCategoryCode") = dtproc.Rows(ir).Item("DiscountCategoryCode").ToString()
                                                rRow.Item("approvalreqd") = ""
                                                Dim dtprocedtls As Data.DataTable
                                                ' GetProcedureDetails runs again for each copy,
                                                ' because a jump back to VV rebuilds the row from
                                                ' the start. A quantity of 3 means three calls for
                                                ' the same procedure code.
                                                dtprocedtls = billBLL.GetProcedureDetails(dtproc.Rows(ir).Item("ProcedureCode").ToString(), hfmhcode.Value(), hfSchemeCode.Value, IPOP, hfrccode.Value)
                                                ' The scheme's own description replaces the
                                                ' procedure name only when scheme names are on and a
                                                ' scheme code is set.
                                                If hfschemename.Value = "Y" And Not hfSchemeCode.Value = "" Then
                                                    If dtprocedtls.Rows.Count > 0 Then
                                                        rRow.Item("Procedure") = dtprocedtls.Rows(0).Item("Scheme_Desc").ToString()
                                                    End If
                                                End If
                                                Dim insstat As String = ""
                                                ' Insurance status is read for every bill type
                                                ' except C. Bill type C, or a procedure with no
                                                ' detail row, is marked N.
                                                If Not ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Then
                                                    If dtprocedtls.Rows.Count > 0 Then
                                                        insstat = dtprocedtls.Rows(0).Item("Sc_Status").ToString()
                                                    Else
                                                        insstat = "N"
                                                    End If
                                                Else
                                                    insstat = "N"
                                                End If
                                                rRow.Item("Insured") = insstat

                                                Dim pkstat As String = ""
                                                ' Only the exact text True marks the row as a
                                                ' package item; anything else, including empty,
                                                ' gives N.
                                                If dtproc.Rows(ir).Item("PK").ToString() = "True" Then
                                                    pkstat = "Y"
                                                Else
                                                    pkstat = "N"
                                                End If
                                                rRow.Item("PK") = pkstat


                                                ' Pickup codes N and D map to Nurse and Doctor. Any
                                                ' other value, empty included, shows Lab Technician.
                                                If dtproc.Rows(ir).Item("USC_PICKUPUSERCODE").ToString() = "N" Then
                                                    rRow.Item("PickUpBy") = "Nurse"
                                                ElseIf dtproc.Rows(ir).Item("USC_PICKUPUSERCODE").ToString() = "D" Then
                                                    rRow.Item("PickUpBy") = "Doctor"
                                                Else
                                                    rRow.Item("PickUpBy") = "Lab Technician"
                                                End If
                                                ' Pickup date, approval code and ProMastSlNo are
                                                ' copied as text. ToString turns a DBNull into an
                                                ' empty string.
                                                rRow.Item("PickUpDate") = dtproc.Rows(ir).Item("USD_PICKUPDATE").ToString()
                                                rRow.Item("ApprovalCode") = dtproc.Rows(ir).Item("INS_APPROVALCODE").ToString()
                                                rRow.Item("ProMastSlNo") = dtproc.Rows(ir).Item("ProMastSlNo").ToString()
                                                ' Rewritten for every row built, so after the loop
                                                ' it holds the ProMastSlNo of the last row.
                                                hfProSlNo.Value = dtproc.Rows(ir).Item("ProMastSlNo").ToString()
                                                rRow.Item("Saved") = dtproc.Rows(ir).Item("Saved").ToString()
                                                rRow.Item("Removed") = dtproc.Rows(ir).Item("Removed").ToString()
                                                rRow.Item("Edited") = dtproc.Rows(ir).Item("Edited").ToString()
                                                ' ItemSlno repeats Slno, so each split copy gets its
                                                ' own item number.
                                                rRow.Item("ItemSlno") = rRow.Item("Slno")
                                                ' This is the row number zero-padded to three
                                                ' digits: the 7th row gives 007 and the 12th gives
                                                ' 012. From the 1000th row the text grows to four
                                                ' digits, since PadLeft never truncates.
                                                rRow.Item("BMC_CNT") = (Rrdt.Rows.Count + 1).ToString().PadLeft(3, "0")
                                                rRow.Item("CollectedStatus") = ""
                                                hfProCode.Value = dtproc.Rows(ir).Item("PD_CODE").ToString()
                                                rRow.Item("PAC_REJECT") = dtproc.Rows(ir).Item("PAC_REJECT").ToString()
                                                ' The copy count rises before the split test below,
                                                ' so the first copy already counts as one.
                                                unitstwo = unitstwo + 1
                                                proc = dtproc.Rows(ir).Item("Procedure").ToString()
                                                rRow.Item("pcc_type") = dtproc.Rows(ir).Item("PCC_TYPE").ToString()
                                                ' pk_code reaches the same column as PK_CODE,
                                                ' because DataRow lookup by name ignores case when
                                                ' only one spelling exists in the table.
                                                rRow.Item("PrPkcode") = dtproc.Rows(ir).Item("pk_code").ToString()
                                                rRow.Item("PrRemark") = dtproc.Rows(ir).Item("REMARKS").ToString()
                                                rRow.Item("RateEdit") = rateEdit
                                                rRow.Item("ToothNo") = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString()
                                                rRow.Item("InsConsult") = dtproc.Rows(ir).Item("PDC_DEDCONS").ToString()
                                                rRow.Item("ProDoCode") = dtproc.Rows(ir).Item("Do_Code").ToString()
                                                rRow.Item("SH_DATE") = ""
                                                rRow.Item("OPC_SLNO") = ""
                                                rRow.Item("CreditExcludeProc") = ""
                                                rRow.Item("Tax") = dtproc.Rows(ir).Item("Tax").ToString()
                                                rRow.Item("TaxCode") = dtproc.Rows(ir).Item("Taxcode").ToString()
                                                rRow.Item("TaxSalePer") = dtproc.Rows(ir).Item("TaxSalePer").ToString()
                                                ' TaxAmt, the charge and credit tax splits and the
                                                ' cess amounts start at 0. This method takes only
                                                ' the percentages (TaxSalePer, Sgstper, Cessper)
                                                ' from the source row.
                                                rRow.Item("TaxAmt") = 0
                                                rRow.Item("Sgstper") = dtproc.Rows(ir).Item("PDN_TAXSPLITPER").ToString()
                                                rRow.Item("ChTax") = 0
                                                rRow.Item("CrTax") = 0
                                                rRow.Item("SgstCh") = 0
                                                rRow.Item("SgstCr") = 0
                                                rRow.Item("CgstCh") = 0
                                                rRow.Item("CgstCr") = 0
                                                ' AllowZeroRate, Minrate and Maxrate are copied as
                                                ' text, and nothing in this method compares the rate
                                                ' with them.
                                                rRow.Item("AllowZeroRate") = dtproc.Rows(ir).Item("ALLOWZERORATE").ToString()
                                                ' Every copy carries the item's full quantity in
                                                ' ReqQty, so each of the three rows of a 3-unit test
                                                ' holds 3.
                                                rRow.Item("ReqQty") = rqty
                                                rRow.Item("SchemeDisc%") = 0
                                                rRow.Item("Minrate") = dtproc.Rows(ir).Item("Minrate").ToString()
                                                rRow.Item("Maxrate") = dtproc.Rows(ir).Item("Maxrate").ToString()
                                                ' Copies the rate chosen above, so when a
                                                ' doctor-requested rate applies it is also the
                                                ' original rate.
                                                rRow.Item("Orgrate") = rRow.Item("Rate")
                                                rRow.Item("Cessper") = dtproc.Rows(ir).Item("Txn_Cessper").ToString()
                                                rRow.Item("CessAmt") = 0
                                                rRow.Item("ChCess") = 0
                                                rRow.Item("CrCess") = 0
                                                rRow.Item("PickupCode") = dtproc.Rows(ir).Item("Ppc_Code").ToString()

                                                ' Lab (L) and radiology (R) items are split into one
                                                ' row per unit. unitstwo counts the rows built so
                                                ' far for the current item. While it is below
                                                ' the requested quantity, the row is added and
                                                ' control jumps back to VV to build another copy
                                                ' from the same source row. Example: rqty 3 gives
                                                ' rows 1 and 2 through the jump and row 3 through
                                                ' the add below, each with Units 1.000, and then
                                                ' unitstwo is reset to 0 for the next item. A
                                                ' quantity of 0 gives one row, and 2.5 gives three.
                                                If unitstwo < rqty And (pcType = "L" Or pcType = "R") Then
                                                    ' Adding and accepting the copy before the jump
                                                    ' makes Rrdt.Rows.Count grow. That gives the next
                                                    ' copy the next DataSlno, Slno and BMC_CNT.
                                                    Rrdt.Rows.Add(rRow)
                                                    Rrdt.AcceptChanges()
                                                    GoTo VV
                                                Else
                                                    unitstwo = 0

                                                End If
                                                ' The last copy of a split item, or the only row of
                                                ' an item that is not split, is added here after
                                                ' unitstwo has been reset.
                                                Rrdt.Rows.Add(rRow)
                                                Rrdt.AcceptChanges()
                                            Else
' The jump at the end of this builder returns here, not to VV, so all copies of an item built
' after the first bill row stay on this side.
VV1:                                            Dim rRow As DataRow = Rrdt.NewRow

                                                rRow.Item("DataSlno") = Rrdt.Rows.Count + 1
                                                rRow.Item("Slno") = Rrdt.Rows.Count + 1

                                                If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                                                    rRow.Item("Category") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                    rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                ElseIf hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                                                    rRow.Item("Category") = dtproc.Rows(ir).Item("Category").ToString()
                                                    rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("CategoryCode").ToString()

                                                ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                                                    rRow.Item("Category") = dtproc.Rows(ir).Item("Category").ToString()
                                                    rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("CategoryCode").ToString()
                                                Else
                                                    rRow.Item("Category") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                    rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                End If
                                                rRow.Item("Procedure") = dtproc.Rows(ir).Item("Procedure").ToString()
                                                rRow.Item("ProcedureCode") = dtproc.Rows(ir).Item("ProcedureCode").ToString()

                                                If proc <> dtproc.Rows(ir).Item("Procedure").ToString() Then
                                                    rxi = 1
                                                End If

                                                rRow.Item("Lab") = dtproc.Rows(ir).Item("Lab").ToString()
                                                rRow.Item("LabCode") = dtproc.Rows(ir).Item("LabCode").ToString()


                                                If pcType = "L" Or pcType = "R" Then
                                                    rRow.Item("Units") = "1.000"
                                                Else
                                                    rRow.Item("Units") = FormatNumber(dtproc.Rows(ir).Item("Units").ToString(), 3, , , )
                                                End If


                                                If Convert.ToDouble(dtproc.Rows(ir).Item("PRN_DOCREQRATE")) > 0 Then
                                                    rateEdit = "D"
                                                    rRow.Item("Rate") = FormatNumber(dtproc.Rows(ir).Item("PRN_DOCREQRATE").ToString(), decimalCount, , , False)
                                                Else
                                                    rRow.Item("Rate") = FormatNumber(dtproc.Rows(ir).Item("Rate").ToString(), decimalCount, , , False)
                                                    rateEdit = dtproc.Rows(ir).Item("PDC_RATEDIT").ToString()
                                                End If

                                                rRow.Item("Disc%") = FormatNumber(dtproc.Rows(ir).Item("Disc").ToString(), decimalCount, , , False)
                                                rRow.Item("SchemeDisc%") = FormatNumber(dtproc.Rows(ir).Item("Disc").ToString(), decimalCount, , , False)

                                                rRow.Item("DiscAmt") = FormatNumber(dtproc.Rows(ir).Item("DiscAmt").ToString(), decimalCount, , , False)
                                                rRow.Item("NetAmt") = FormatNumber(dtproc.Rows(ir).Item("NetAmt").ToString(), decimalCount, , , False)
                                                rRow.Item("Ded%") = FormatNumber(dtproc.Rows(ir).Item("Ded").ToString(), decimalCount, , , False)
                                                rRow.Item("Deduct") = FormatNumber(dtproc.Rows(ir).Item("Deduct").ToString(), decimalCount, , , False)
                                                rRow.Item("Co%") = FormatNumber(dtproc.Rows(ir).Item("Co").ToString(), decimalCount, , , False)
                                                rRow.Item("CoPayAmt") = FormatNumber(dtproc.Rows(ir).Item("CoPayAmt").ToString(), decimalCount, , , False)
                                                rRow.Item("DiscAuth") = dtproc.Rows(ir).Item("DiscAuth").ToString()
                                                rRow.Item("DiscAuthCode") = dtproc.Rows(ir).Item("DiscAuthCode").ToString()
                                                rRow.Item("DiscountCategory") = dtproc.Rows(ir).Item("DiscountCategory").ToString()
                                                rRow.Item("DiscountCategoryCode") = dtproc.Rows(ir).Item("DiscountCategoryCode").ToString()
                                                rRow.Item("approvalreqd") = ""
                                                Dim dtprocedtls As Data.DataTable
                                                dtprocedtls = billBLL.GetProcedureDetails(dtproc.Rows(ir).Item("ProcedureCode").ToString(), hfmhcode.Value(), hfSchemeCode.Value, IPOP, hfrccode.Value)
                                                If hfschemename.Value = "Y" And Not hfSchemeCode.Value = "" Then
                                                    If dtprocedtls.Rows.Count > 0 Then
                                                        rRow.Item("Procedure") = dtprocedtls.Rows(0).Item("Scheme_Desc").ToString()
                                                    End If
                                                End If
                                                Dim insstat As String = ""
                                                If Not ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Then
                                                    If dtprocedtls.Rows.Count > 0 Then
                                                        insstat = dtprocedtls.Rows(0).Item("Sc_Status").ToString()
                                                    Else
                                                        insstat = "N"
                                                    End If
                                                Else
                                                    insstat = "N"
                                                End If
                                                rRow.Item("Insured") = insstat

                                                Dim pkstat As String = ""
                                                If dtproc.Rows(ir).Item("PK").ToString() = "True" Then
                                                    pkstat = "Y"
                                                Else
                                                    pkstat = "N"
                                                End If
                                                rRow.Item("PK") = pkstat


                                                If dtproc.Rows(ir).Item("USC_PICKUPUSERCODE").ToString() = "N" Then
                                                    rRow.Item("PickUpBy") = "Nurse"
                                                ElseIf dtproc.Rows(ir).Item("USC_PICKUPUSERCODE").ToString() = "D" Then
                                                    rRow.Item("PickUpBy") = "Doctor"
                                                Else
                                                    rRow.Item("PickUpBy") = "Lab Technician"
                                                End If
                                                rRow.Item("PickUpDate") = dtproc.Rows(ir).Item("USD_PICKUPDATE").ToString()
                                                rRow.Item("ApprovalCode") = dtproc.Rows(ir).Item("INS_APPROVALCODE").ToString()
                                                rRow.Item("ProMastSlNo") = dtproc.Rows(ir).Item("ProMastSlNo").ToString()
                                                hfProSlNo.Value = dtproc.Rows(ir).Item("ProMastSlNo").ToString()
                                                rRow.Item("Saved") = dtproc.Rows(ir).Item("Saved").ToString()
                                                rRow.Item("Removed") = dtproc.Rows(ir).Item("Removed").ToString()
                                                rRow.Item("Edited") = dtproc.Rows(ir).Item("Edited").ToString()
                                                rRow.Item("ItemSlno") = rRow.Item("Slno")
                                                rRow.Item("BMC_CNT") = (Rrdt.Rows.Count + 1).ToString().PadLeft(3, "0")
                                                rRow.Item("CollectedStatus") = ""
                                                rRow.Item("PAC_REJECT") = dtproc.Rows(ir).Item("PAC_REJECT").ToString()
                                                rRow.Item("pcc_type") = dtproc.Rows(ir).Item("PCC_TYPE").ToString()
                                                rRow.Item("PrPkcode") = dtproc.Rows(ir).Item("pk_code").ToString()
                                                rRow.Item("PrRemark") = dtproc.Rows(ir).Item("REMARKS").ToString()
                                                rRow.Item("RateEdit") = rateEdit
                                                rRow.Item("ToothNo") = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString()
                                                rRow.Item("InsConsult") = dtproc.Rows(ir).Item("PDC_DEDCONS").ToString()
                                                rRow.Item("ProDoCode") = dtproc.Rows(ir).Item("Do_Code").ToString()
                                                rRow.Item("SH_DATE") = ""
                                                rRow.Item("OPC_SLNO") = ""
                                                rRow.Item("CreditExcludeProc") = ""
                                                rRow.Item("Tax") = dtproc.Rows(ir).Item("Tax").ToString()
                                                rRow.Item("TaxCode") = dtproc.Rows(ir).Item("Taxcode").ToString()
                                                rRow.Item("TaxSalePer") = dtproc.Rows(ir).Item("TaxSalePer").ToString()
                                                rRow.Item("TaxAmt") = 0
                                                rRow.Item("Sgstper") = dtproc.Rows(ir).Item("PDN_TAXSPLITPER").ToString()
                                                rRow.Item("ChTax") = 0
                                                rRow.Item("CrTax") = 0
                                                rRow.Item("SgstCh") = 0
                                                rRow.Item("SgstCr") = 0
                                                rRow.Item("CgstCh") = 0
                                                rRow.Item("CgstCr") = 0
                                                rRow.Item("AllowZeroRate") = dtproc.Rows(ir).Item("ALLOWZERORATE").ToString()
                                                rRow.Item("ReqQty") = rqty
                                                rRow.Item("SchemeDisc%") = 0
                                                rRow.Item("Minrate") = dtproc.Rows(ir).Item("Minrate").ToString()
                                                rRow.Item("Maxrate") = dtproc.Rows(ir).Item("Maxrate").ToString()
                                                rRow.Item("Orgrate") = rRow.Item("Rate")
                                                rRow.Item("Cessper") = dtproc.Rows(ir).Item("Txn_Cessper").ToString()
                                                rRow.Item("CessAmt") = 0
                                                rRow.Item("ChCess") = 0
                                                rRow.Item("CrCess") = 0
                                                rRow.Item("PickupCode") = dtproc.Rows(ir).Item("Ppc_Code").ToString()

                                                unitstwo = unitstwo + 1
                                                proc = dtproc.Rows(ir).Item("Procedure").ToString()

                                                ' Same per-unit split as at VV. Each jump back to
                                                ' VV1 builds one more copy of the current source
                                                ' row, and unitstwo returns to 0 only after the last
                                                ' copy.
                                                If unitstwo < rqty And (pcType = "L" Or pcType = "R") Then
                                                    ' Each accepted copy raises the row count, so
                                                    ' BMC_CNT keeps climbing. A 2-unit lab item added
                                                    ' after 4 rows gets 005 and 006.
                                                    Rrdt.Rows.Add(rRow)
                                                    Rrdt.AcceptChanges()
                                                    GoTo VV1
                                                Else
                                                    unitstwo = 0

                                                End If
                                                Rrdt.Rows.Add(rRow)
                                                Rrdt.AcceptChanges()
                                            End If
                                        Next
                                        ' Doctor and referral fields come from the first returned
                                        ' row and are rewritten for every procedure processed, so
                                        ' the last one wins. The referral boxes are disabled only
                                        ' when a value is present and are not cleared here.
                                        txtDoctor.Value = dtproc.Rows(0).Item("DOC_NAME").ToString()
                                        hidDocCode.Value = dtproc.Rows(0).Item("DO_CODE").ToString()
                                        If dtproc.Rows(0).Item("RefDoctor").ToString() <> "" Then
                                            txtRefDoctor.Value = dtproc.Rows(0).Item("RefDoctor").ToString()
                                            hidRefDoctor.Value = dtproc.Rows(0).Item("RefDoctorCode").ToString()
                                            txtRefDoctor.Disabled = True
                                        End If
                                        If dtproc.Rows(0).Item("RefHospital").ToString() <> "" Then
                                            txtRefHospital.Value = dtproc.Rows(0).Item("RefHospital").ToString()
                                            hidRefHospital.Value = dtproc.Rows(0).Item("RefHospitalCode").ToString()
                                            txtRefHospital.Disabled = True
                                        End If
                                        ' The first row's IP_NO was already found non-empty above,
                                        ' so on this path the bill switches to IP and takes the
                                        ' bed, room, bed code and IP number of that row.
                                        If dtproc.Rows(0).Item("IP_NO").ToString() <> "" Then
                                            lblBillMode.InnerText = "IP"
                                            lblBedNumber.InnerText = dtproc.Rows(0).Item("BDC_NO").ToString()
                                            hdipno.Value = dtproc.Rows(0).Item("IP_NO").ToString()
                                            hfbdcode.Value = dtproc.Rows(0).Item("BD_CODE").ToString()
                                            lblRoom.InnerText = dtproc.Rows(0).Item("Rtc_Desc").ToString()
                                        Else
                                            lblBedNumber.InnerText = ""
                                            lblBillMode.InnerText = "OP"
                                            lblRoom.InnerText = ""
                                        End If
                                    End If
                                Else

                                    toothno = 0
                                    For ir As Integer = 0 To dtproc.Rows.Count - 1
                                        toointen = ir
                                        rxi = 0
                                        ' Quantity rule: a row with no package code uses Units.
                                        ' With a package code, a positive doctor-approved quantity
                                        ' wins; otherwise Units is used. The Units column below
                                        ' follows the same rule for items that are not split.
                                        If IsDBNull((dtproc.Rows(ir).Item("PK_CODE"))) Then
                                            rqty = Convert.ToDecimal(dtproc.Rows(ir).Item("Units").ToString())
                                        Else
                                            If Convert.ToDouble(dtproc.Rows(ir).Item("PRN_DOAPPROVEDQTY").ToString()) > 0 Then
                                                ' The approved-quantity text is converted to Decimal
                                                ' on assignment, so it must be numeric. For a lab
                                                ' item, an approved quantity of 2 gives two one-unit
                                                ' rows.
                                                rqty = dtproc.Rows(ir).Item("PRN_DOAPPROVEDQTY").ToString()
                                            Else
                                                rqty = Convert.ToDecimal(dtproc.Rows(ir).Item("Units").ToString())
                                            End If
                                        End If
                                        pcType = dtproc.Rows(ir).Item("PCC_TYPE").ToString()

                                        If Rrdt.Rows.Count = 0 Then
' Reached only for the first row of the whole bill, or by jumping back during that item's unit
' split. This is why hfProCode, set only here, ends up holding the PD_CODE of the first item.
VV2:                                        Dim rRow As DataRow = Rrdt.NewRow
                                            rRow.Item("DataSlno") = Rrdt.Rows.Count + 1
                                            rRow.Item("Slno") = Rrdt.Rows.Count + 1
                                            If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                                                rRow.Item("Category") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                            ElseIf hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                                                rRow.Item("Category") = dtproc.Rows(ir).Item("Category").ToString()
                                                rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("CategoryCode").ToString()

                                            ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                                                rRow.Item("Category") = dtproc.Rows(ir).Item("Category").ToString()
                                                rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("CategoryCode").ToString()
                                            Else
                                                rRow.Item("Category") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                            End If
                                            rRow.Item("Procedure") = dtproc.Rows(ir).Item("Procedure").ToString()
                                            rRow.Item("ProcedureCode") = dtproc.Rows(ir).Item("ProcedureCode").ToString()

                                            rRow.Item("Lab") = dtproc.Rows(ir).Item("Lab").ToString()
                                            rRow.Item("LabCode") = dtproc.Rows(ir).Item("LabCode").ToString()


                                            If pcType = "L" Or pcType = "R" Then
                                                rRow.Item("Units") = "1.000"
                                            Else
                                                If IsDBNull((dtproc.Rows(ir).Item("PK_CODE"))) Then
                                                    rRow.Item("Units") = FormatNumber(dtproc.Rows(ir).Item("Units").ToString(), 3, , , )
                                                Else
                                                    If Convert.ToDouble(dtproc.Rows(ir).Item("PRN_DOAPPROVEDQTY").ToString()) > 0 Then
                                                        rRow.Item("Units") = FormatNumber(dtproc.Rows(ir).Item("PRN_DOAPPROVEDQTY").ToString(), 3, , , )
                                                    Else
                                                        rRow.Item("Units") = FormatNumber(dtproc.Rows(ir).Item("Units").ToString(), 3, , , )
                                                    End If
                                                End If
                                            End If

                                            If Convert.ToDouble(dtproc.Rows(ir).Item("PRN_DOCREQRATE")) > 0 Then
                                                rateEdit = "D"
                                                rRow.Item("Rate") = FormatNumber(dtproc.Rows(ir).Item("PRN_DOCREQRATE").ToString(), decimalCount, , , False)
                                            Else
                                                rRow.Item("Rate") = FormatNumber(dtproc.Rows(ir).Item("Rate").ToString(), decimalCount, , , False)
                                                rateEdit = dtproc.Rows(ir).Item("PDC_RATEDIT").ToString()
                                            End If

                                            rRow.Item("Disc%") = FormatNumber(dtproc.Rows(ir).Item("Disc").ToString(), decimalCount, , , False)
                                            rRow.Item("SchemeDisc%") = FormatNumber(dtproc.Rows(ir).Item("Disc").ToString(), decimalCount, , , False)

                                            rRow.Item("DiscAmt") = FormatNumber(dtproc.Rows(ir).Item("DiscAmt").ToString(), decimalCount, , , False)
                                            rRow.Item("NetAmt") = FormatNumber(dtproc.Rows(ir).Item("NetAmt").ToString(), decimalCount, , , False)
                                            rRow.Item("Ded%") = FormatNumber(dtproc.Rows(ir).Item("Ded").ToString(), decimalCount, , , False)
                                            rRow.Item("Deduct") = FormatNumber(dtproc.Rows(ir).Item("Deduct").ToString(), decimalCount, , , False)
                                            rRow.Item("Co%") = FormatNumber(dtproc.Rows(ir).Item("Co").ToString(), decimalCount, , , False)
                                            rRow.Item("CoPayAmt") = FormatNumber(dtproc.Rows(ir).Item("CoPayAmt").ToString(), decimalCount, , , False)
                                            rRow.Item("DiscAuth") = dtproc.Rows(ir).Item("DiscAuth").ToString()
                                            rRow.Item("DiscAuthCode") = dtproc.Rows(ir).Item("DiscAuthCode").ToString()
                                            rRow.Item("DiscountCategory") = dtproc.Rows(ir).Item("DiscountCategory").ToString()
                                            rRow.Item("DiscountCategoryCode") = dtproc.Rows(ir).Item("DiscountCategoryCode").ToString()
                                            rRow.Item("approvalreqd") = ""
                                            Dim dtprocedtls As Data.DataTable
                                            dtprocedtls = billBLL.GetProcedureDetails(dtproc.Rows(ir).Item("ProcedureCode").ToString(), hfmhcode.Value(), hfSchemeCode.Value, IPOP, hfrccode.Value)
                                            If hfschemename.Value = "Y" And Not hfSchemeCode.Value = "" Then
                                                If dtprocedtls.Rows.Count > 0 Then
                                                    rRow.Item("Procedure") = dtprocedtls.Rows(0).Item("Scheme_Desc").ToString()
                                                End If
                                            End If
                                            Dim insstat As String = ""
                                            If Not ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Then
                                                If dtprocedtls.Rows.Count > 0 Then
                                                    insstat = dtprocedtls.Rows(0).Item("Sc_Status").ToString()
                                                Else
                                                    insstat = "N"
                                                End If
                                            Else
                                                insstat = "N"
                                            End If
                                            rRow.Item("Insured") = insstat

                                            Dim pkstat As String = ""
                                            If dtproc.Rows(ir).Item("PK").ToString() = "True" Then
                                                pkstat = "Y"
                                            Else
                                                pkstat = "N"
                                            End If
                                            rRow.Item("PK") = pkstat
                                            If dtproc.Rows(ir).Item("USC_PICKUPUSERCODE").ToString() = "N" Then
                                                rRow.Item("PickUpBy") = "Nurse"
                                            ElseIf dtproc.Rows(ir).Item("USC_PICKUPUSERCODE").ToString() = "D" Then
                                                rRow.Item("PickUpBy") = "Doctor"
                                            Else
                                                rRow.Item("PickUpBy") = "Lab Technician"
                                            End If
                                            rRow.Item("PickUpDate") = dtproc.Rows(ir).Item("USD_PICKUPDATE").ToString()
                                            rRow.Item("ApprovalCode") = dtproc.Rows(ir).Item("INS_APPROVALCODE").ToString()
                                            rRow.Item("ProMastSlNo") = dtproc.Rows(ir).Item("ProMastSlNo").ToString()
                                            hfProSlNo.Value = dtproc.Rows(ir).Item("ProMastSlNo").ToString()
                                            rRow.Item("Saved") = dtproc.Rows(ir).Item("Saved").ToString()
                                            rRow.Item("Removed") = dtproc.Rows(ir).Item("Removed").ToString()
                                            rRow.Item("Edited") = dtproc.Rows(ir).Item("Edited").ToString()
                                            rRow.Item("ItemSlno") = rRow.Item("Slno")
                                            rRow.Item("BMC_CNT") = (Rrdt.Rows.Count + 1).ToString().PadLeft(3, "0")
                                            hfProCode.Value = dtproc.Rows(ir).Item("PD_CODE").ToString()
                                            rRow.Item("CollectedStatus") = ""
                                            rRow.Item("PAC_REJECT") = dtproc.Rows(ir).Item("PAC_REJECT").ToString()
                                            rRow.Item("pcc_type") = dtproc.Rows(ir).Item("PCC_TYPE").ToString()
                                            rRow.Item("CreditExcludeProc") = ""
                                            rRow.Item("PrPkcode") = dtproc.Rows(ir).Item("pk_code").ToString()
                                            rRow.Item("PrRemark") = dtproc.Rows(ir).Item("REMARKS").ToString()
                                            rRow.Item("RateEdit") = rateEdit
                                            ' tooflag and cntcom are recomputed for every copy
                                            ' from the same PRC_TOOTHNO text, so they stay the
                                            ' same across one item's copies; only toothno moves.
                                            Dim tooflag As Integer = 0
                                            Dim cntcom As Integer = 0
                                            ' Split always returns at least one part, so any
                                            ' non-empty tooth text sets the flag, and cntcom is
                                            ' the number of comma-separated entries.
                                            If dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString().Length > 0 Then
                                                Dim toonoo As String = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString()
                                                Dim words As String() = toonoo.Split(New Char() {","c})
                                                If words.Count > 0 Then
                                                    tooflag = 1
                                                    cntcom = words.Count
                                                End If
                                            End If
                                            ' DBNull is mapped to an empty string so the
                                            ' comparison below works on text.
                                            Dim condichk = IIf(IsDBNull(dtproc.Rows(ir).Item("PRC_TOOTHNO")), "", dtproc.Rows(ir).Item("PRC_TOOTHNO"))
                                            If ((pcType = "L" Or pcType = "R") And tooflag = 1) And condichk <> "" Then
                                                If toothno < cntcom Then
                                                    ' For lab and radiology rows with a tooth list, each
                                                    ' per-unit copy takes the next tooth in order.
                                                    ' PRC_TOOTHNO "11,12,13" with rqty 3 gives ToothNo
                                                    ' 11, 12 and 13 on the three rows. When there are
                                                    ' more units than teeth, the extra copies get an
                                                    ' empty ToothNo. All other rows keep the whole list
                                                    ' as it is.
                                                    rRow.Item("ToothNo") = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString().Split(",")(toothno)
                                                Else
                                                    rRow.Item("ToothNo") = ""
                                                End If
                                            Else
                                                rRow.Item("ToothNo") = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString()
                                            End If
                                            rRow.Item("InsConsult") = dtproc.Rows(ir).Item("PDC_DEDCONS").ToString()
                                            rRow.Item("ProDoCode") = dtproc.Rows(ir).Item("Do_Code").ToString()
                                            rRow.Item("SH_DATE") = ""
                                            rRow.Item("OPC_SLNO") = ""
                                            rRow.Item("Tax") = dtproc.Rows(ir).Item("Tax").ToString()
                                            rRow.Item("TaxCode") = dtproc.Rows(ir).Item("Taxcode").ToString()
                                            rRow.Item("TaxSalePer") = dtproc.Rows(ir).Item("TaxSalePer").ToString()
                                            rRow.Item("TaxAmt") = 0
                                            rRow.Item("Sgstper") = dtproc.Rows(ir).Item("PDN_TAXSPLITPER").ToString()
                                            rRow.Item("ChTax") = 0
                                            rRow.Item("CrTax") = 0
                                            rRow.Item("SgstCh") = 0
                                            rRow.Item("SgstCr") = 0
                                            rRow.Item("CgstCh") = 0
                                            rRow.Item("CgstCr") = 0
                                            rRow.Item("AllowZeroRate") = dtproc.Rows(ir).Item("ALLOWZERORATE").ToString()
                                            rRow.Item("ReqQty") = rqty
                                            rRow.Item("SchemeDisc%") = 0
                                            rRow.Item("Minrate") = dtproc.Rows(ir).Item("Minrate").ToString()
                                            rRow.Item("Maxrate") = dtproc.Rows(ir).Item("Maxrate").ToString()
                                            rRow.Item("Orgrate") = rRow.Item("Rate")
                                            rRow.Item("Cessper") = dtproc.Rows(ir).Item("Txn_Cessper").ToString()
                                            rRow.Item("CessAmt") = 0
                                            rRow.Item("ChCess") = 0
                                            rRow.Item("CrCess") = 0
                                            rRow.Item("PickupCode") = dtproc.Rows(ir).Item("Ppc_Code").ToString()

                                            unitstwo = unitstwo + 1
                                            proc = dtproc.Rows(ir).Item("Procedure").ToString()

                                            ' Same per-unit split, with one addition: the tooth
                                            ' counter is advanced before each jump, so the next
                                            ' copy takes the next tooth in the list.
                                            If unitstwo < rqty And (pcType = "L" Or pcType = "R") Then
                                                Rrdt.Rows.Add(rRow)
                                                Rrdt.AcceptChanges()
                                                ' Advanced only when another copy of the same item
                                                ' follows. It is reset to 0 below once the item's
                                                ' last copy is added, so every item starts again at
                                                ' its first tooth.
                                                toothno = toothno + 1
                                                GoTo VV2
                                            Else
                                                unitstwo = 0

                                            End If
                                            toothno = 0
                                            Rrdt.Rows.Add(rRow)
                                            Rrdt.AcceptChanges()
                                        Else
' VV3 builds every row of the non-NS branch once Rrdt already has rows. Its jump loops back here,
' so all copies of one item stay on this side, and unlike VV2 it leaves hfProCode as it is.
VV3:                                        Dim rRow As DataRow = Rrdt.NewRow
                                            rRow.Item("DataSlno") = Rrdt.Rows.Count + 1
                                            rRow.Item("Slno") = Rrdt.Rows.Count + 1
                                            If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                                                rRow.Item("Category") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                            ElseIf hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                                                rRow.Item("Category") = dtproc.Rows(ir).Item("Category").ToString()
                                                rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("CategoryCode").ToString()

                                            ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                                                rRow.Item("Category") = dtproc.Rows(ir).Item("Category").ToString()
                                                rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("CategoryCode").ToString()
                                            Else
                                                rRow.Item("Category") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                                rRow.Item("CategoryCode") = dtproc.Rows(ir).Item("PDC_ALIAS").ToString()
                                            End If
                                            rRow.Item("Procedure") = dtproc.Rows(ir).Item("Procedure").ToString()
                                            rRow.Item("ProcedureCode") = dtproc.Rows(ir).Item("ProcedureCode").ToString()
                                            If proc <> dtproc.Rows(ir).Item("Procedure").ToString() Then
                                                rxi = 1
                                            End If
                                            rRow.Item("Lab") = dtproc.Rows(ir).Item("Lab").ToString()
                                            rRow.Item("LabCode") = dtproc.Rows(ir).Item("LabCode").ToString()

                                            If pcType = "L" Or pcType = "R" Then
                                                rRow.Item("Units") = "1.000"
                                            Else
                                                If IsDBNull((dtproc.Rows(ir).Item("PK_CODE"))) Then
                                                    rRow.Item("Units") = FormatNumber(dtproc.Rows(ir).Item("Units").ToString(), 3, , , )
                                                Else
                                                    If Convert.ToDouble(dtproc.Rows(ir).Item("PRN_DOAPPROVEDQTY").ToString()) > 0 Then
                                                        rRow.Item("Units") = FormatNumber(dtproc.Rows(ir).Item("PRN_DOAPPROVEDQTY").ToString(), 3, , , )
                                                    Else
                                                        rRow.Item("Units") = FormatNumber(dtproc.Rows(ir).Item("Units").ToString(), 3, , , )
                                                    End If
                                                End If
                                            End If

                                            If Convert.ToDouble(dtproc.Rows(ir).Item("PRN_DOCREQRATE")) > 0 Then
                                                rateEdit = "D"
                                                rRow.Item("Rate") = FormatNumber(dtproc.Rows(ir).Item("PRN_DOCREQRATE").ToString(), decimalCount, , , False)
                                            Else
                                                rRow.Item("Rate") = FormatNumber(dtproc.Rows(ir).Item("Rate").ToString(), decimalCount, , , False)
                                                rateEdit = dtproc.Rows(ir).Item("PDC_RATEDIT").ToString()
                                            End If
                                            rRow.Item("Disc%") = FormatNumber(dtproc.Rows(ir).Item("Disc").ToString(), decimalCount, , , False)
                                            rRow.Item("SchemeDisc%") = FormatNumber(dtproc.Rows(ir).Item("Disc").ToString(), decimalCount, , , False)
                                            rRow.Item("DiscAmt") = FormatNumber(dtproc.Rows(ir).Item("DiscAmt").ToString(), decimalCount, , , False)
                                            rRow.Item("NetAmt") = FormatNumber(dtproc.Rows(ir).Item("NetAmt").ToString(), decimalCount, , , False)
                                            rRow.Item("Ded%") = FormatNumber(dtproc.Rows(ir).Item("Ded").ToString(), decimalCount, , , False)
                                            rRow.Item("Deduct") = FormatNumber(dtproc.Rows(ir).Item("Deduct").ToString(), decimalCount, , , False)
                                            rRow.Item("Co%") = FormatNumber(dtproc.Rows(ir).Item("Co").ToString(), decimalCount, , , False)
                                            rRow.Item("CoPayAmt") = FormatNumber(dtproc.Rows(ir).Item("CoPayAmt").ToString(), decimalCount, , , False)
                                            rRow.Item("DiscAuth") = dtproc.Rows(ir).Item("DiscAuth").ToString()
                                            rRow.Item("DiscAuthCode") = dtproc.Rows(ir).Item("DiscAuthCode").ToString()
                                            rRow.Item("DiscountCategory") = dtproc.Rows(ir).Item("DiscountCategory").ToString()
                                            rRow.Item("DiscountCategoryCode") = dtproc.Rows(ir).Item("DiscountCategoryCode").ToString()

                                            rRow.Item("approvalreqd") = ""
                                            Dim dtprocedtls As Data.DataTable
                                            dtprocedtls = billBLL.GetProcedureDetails(dtproc.Rows(ir).Item("ProcedureCode").ToString(), hfmhcode.Value(), hfSchemeCode.Value, IPOP, hfrccode.Value)
                                            If hfschemename.Value = "Y" And Not hfSchemeCode.Value = "" Then
                                                If dtprocedtls.Rows.Count > 0 Then
                                                    rRow.Item("Procedure") = dtprocedtls.Rows(0).Item("Scheme_Desc").ToString()
                                                End If
                                            End If
                                            Dim insstat As String = ""
                                            If Not ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Then
                                                If dtprocedtls.Rows.Count > 0 Then
                                                    insstat = dtprocedtls.Rows(0).Item("Sc_Status").ToString()

                                                Else
                                                    insstat = "N"

                                                End If


                                            Else
                                                insstat = "N"
                                            End If
                                            rRow.Item("Insured") = insstat

                                            Dim pkstat As String = ""
                                            If dtproc.Rows(ir).Item("PK").ToString() = "True" Then
                                                pkstat = "Y"
                                            Else
                                                pkstat = "N"
                                            End If
                                            rRow.Item("PK") = pkstat
                                            If dtproc.Rows(ir).Item("USC_PICKUPUSERCODE").ToString() = "N" Then
                                                rRow.Item("PickUpBy") = "Nurse"
                                            ElseIf dtproc.Rows(ir).Item("USC_PICKUPUSERCODE").ToString() = "D" Then
                                                rRow.Item("PickUpBy") = "Doctor"
                                            Else
                                                rRow.Item("PickUpBy") = "Lab Technician"
                                            End If
                                            rRow.Item("PickUpDate") = dtproc.Rows(ir).Item("USD_PICKUPDATE").ToString()
                                            rRow.Item("ApprovalCode") = dtproc.Rows(ir).Item("INS_APPROVALCODE").ToString()
                                            rRow.Item("ProMastSlNo") = dtproc.Rows(ir).Item("ProMastSlNo").ToString()
                                            hfProSlNo.Value = dtproc.Rows(ir).Item("ProMastSlNo").ToString()
                                            rRow.Item("Saved") = dtproc.Rows(ir).Item("Saved").ToString()
                                            rRow.Item("Removed") = dtproc.Rows(ir).Item("Removed").ToString()
                                            rRow.Item("Edited") = dtproc.Rows(ir).Item("Edited").ToString()
                                            rRow.Item("ItemSlno") = rRow.Item("Slno")
                                            rRow.Item("BMC_CNT") = (Rrdt.Rows.Count + 1).ToString().PadLeft(3, "0")
                                            rRow.Item("CollectedStatus") = ""
                                            rRow.Item("PAC_REJECT") = dtproc.Rows(ir).Item("PAC_REJECT").ToString()

                                            rRow.Item("pcc_type") = dtproc.Rows(ir).Item("PCC_TYPE").ToString()
                                            rRow.Item("CreditExcludeProc") = ""
                                            rRow.Item("PrPkcode") = dtproc.Rows(ir).Item("pk_code").ToString()
                                            rRow.Item("PrRemark") = dtproc.Rows(ir).Item("REMARKS").ToString()
                                            rRow.Item("RateEdit") = rateEdit
                                            ' ToothNo set here is replaced below by the same
                                            ' per-copy tooth rule as at VV2, so the later
                                            ' assignment is the value the row keeps.
                                            rRow.Item("ToothNo") = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString()
                                            Dim tooflag1 As Integer = 0
                                            Dim cntcom1 As Integer = 0
                                            If dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString().Length > 0 Then

                                                Dim toonoo As String = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString()
                                                Dim words As String() = toonoo.Split(New Char() {","c})
                                                If words.Count > 0 Then
                                                    tooflag1 = 1
                                                    cntcom1 = words.Count
                                                End If

                                            End If
                                            Dim condichk As Object = IIf(IsDBNull(dtproc.Rows(ir).Item("PRC_TOOTHNO")), "", dtproc.Rows(ir).Item("PRC_TOOTHNO"))
                                            If ((pcType = "L" Or pcType = "R") And tooflag1 = 1) And condichk <> "" Then
                                                If toothno < cntcom1 Then
                                                    rRow.Item("ToothNo") = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString().Split(",")(toothno)
                                                Else
                                                    rRow.Item("ToothNo") = ""
                                                End If
                                            Else
                                                rRow.Item("ToothNo") = dtproc.Rows(ir).Item("PRC_TOOTHNO").ToString()
                                            End If
                                            rRow.Item("InsConsult") = dtproc.Rows(ir).Item("PDC_DEDCONS").ToString()
                                            rRow.Item("ProDoCode") = dtproc.Rows(ir).Item("Do_Code").ToString()
                                            rRow.Item("SH_DATE") = ""
                                            rRow.Item("OPC_SLNO") = ""
                                            proc = dtproc.Rows(ir).Item("Procedure").ToString()
                                            rRow.Item("Tax") = dtproc.Rows(ir).Item("Tax").ToString()
                                            rRow.Item("TaxCode") = dtproc.Rows(ir).Item("Taxcode").ToString()
                                            rRow.Item("TaxSalePer") = dtproc.Rows(ir).Item("TaxSalePer").ToString()
                                            rRow.Item("TaxAmt") = 0
                                            rRow.Item("Sgstper") = dtproc.Rows(ir).Item("PDN_TAXSPLITPER").ToString()
                                            rRow.Item("ChTax") = 0
                                            rRow.Item("CrTax") = 0
                                            rRow.Item("SgstCh") = 0
                                            rRow.Item("SgstCr") = 0
                                            rRow.Item("CgstCh") = 0
                                            rRow.Item("CgstCr") = 0
                                            rRow.Item("AllowZeroRate") = dtproc.Rows(ir).Item("ALLOWZERORATE").ToString()
                                            rRow.Item("ReqQty") = rqty
                                            rRow.Item("SchemeDisc%") = 0
                                            rRow.Item("Minrate") = dtproc.Rows(ir).Item("Minrate").ToString()
                                            rRow.Item("Maxrate") = dtproc.Rows(ir).Item("Maxrate").ToString()
                                            rRow.Item("Orgrate") = rRow.Item("Rate")
                                            rRow.Item("Cessper") = dtproc.Rows(ir).Item("Txn_Cessper").ToString()
                                            rRow.Item("CessAmt") = 0
                                            rRow.Item("ChCess") = 0
                                            rRow.Item("CrCess") = 0
                                            rRow.Item("PickupCode") = dtproc.Rows(ir).Item("Ppc_Code").ToString()

                                            unitstwo = unitstwo + 1
                                            ' Same per-unit split and tooth advance as at VV2,
                                            ' applied to items built after the table already has
                                            ' rows.
                                            If unitstwo < rqty And (pcType = "L" Or pcType = "R") Then
                                                Rrdt.Rows.Add(rRow)
                                                Rrdt.AcceptChanges()
                                                toothno = toothno + 1
                                                GoTo VV3
                                            Else
                                                unitstwo = 0

                                            End If
                                            toothno = 0
                                            Rrdt.Rows.Add(rRow)
                                            Rrdt.AcceptChanges()
                                        End If

                                        If rxi = 1 Then
                                            Rrdt.AcceptChanges()
                                        End If
                                        ' Adds each returned row's net amount. An empty hidden
                                        ' total starts at 0.00; it is cleared before the loop,
                                        ' since the bill's lines are built anew.
                                        If hfCreditExcldProcd.Value = "Y" Then
                                            If hfcreditlimiamt.Value = "" Then
                                                hfcreditlimiamt.Value = "0.00"
                                            End If
                                            ' Only this branch adds to hfcreditlimiamt; the NS
                                            ' branch leaves it as it was cleared. The amount is
                                            ' added once per returned row, not once per split
                                            ' copy. A lab item with NetAmt 200 and three units
                                            ' adds 200 here, yet puts three rows of 200.00 into
                                            ' the gross sum.
                                            hfcreditlimiamt.Value = (Convert.ToDecimal(hfcreditlimiamt.Value) + Convert.ToDecimal(dtproc.Rows(ir).Item("NetAmt").ToString())).ToString()
                                        End If
                                    Next
                                    ' When the request comes from op, the doctor fields are left
                                    ' untouched and OnPatientNumberEntry is skipped.
                                    If Request("from") <> "op" Then
                                        txtDoctor.Value = dtproc.Rows(0).Item("DOC_NAME").ToString()
                                        hidDocCode.Value = dtproc.Rows(0).Item("DO_CODE").ToString()
                                        If dtproc.Rows(0).Item("RefDoctor").ToString() <> "" Then
                                            txtRefDoctor.Value = dtproc.Rows(0).Item("RefDoctor").ToString()
                                            hidRefDoctor.Value = dtproc.Rows(0).Item("RefDoctorCode").ToString()
                                            txtRefDoctor.Disabled = True
                                        End If
                                        If dtproc.Rows(0).Item("RefHospital").ToString() <> "" Then
                                            txtRefHospital.Value = dtproc.Rows(0).Item("RefHospital").ToString()
                                            hidRefHospital.Value = dtproc.Rows(0).Item("RefHospitalCode").ToString()
                                            txtRefHospital.Disabled = True
                                        End If
                                        ' OnPatientNumberEntry with P runs once for every serial
                                        ' processed on this path, after the doctor and referral
                                        ' fields have been filled.
                                        OnPatientNumberEntry("P")
                                    End If

                                    ' Bed and room come from the first returned row, and only for
                                    ' an admitted patient. Otherwise the labels are cleared and
                                    ' the mode shows OP.
                                    If PtAdmstatus <> "N" Then
                                        lblBillMode.InnerText = "IP"
                                        lblBedNumber.InnerText = dtproc.Rows(0).Item("BDC_NO").ToString()
                                        ' For an admitted patient, hdipno takes IP_NO from the
                                        ' returned row, replacing the status text stored at the
                                        ' start.
                                        hdipno.Value = dtproc.Rows(0).Item("IP_NO").ToString()
                                        hfbdcode.Value = dtproc.Rows(0).Item("BD_CODE").ToString()
                                        lblRoom.InnerText = dtproc.Rows(0).Item("Rtc_Desc").ToString()
                                    Else
                                        lblBedNumber.InnerText = ""
                                        lblBillMode.InnerText = "OP"
                                        lblRoom.InnerText = ""
                                    End If
                                End If
                            End If
                        End If

                    End If
                Next
                ' Written after all items, so it holds every serial processed in this call.
                hidPrslno.Value = pri


                ' NetAmt is stored as text, and each value is converted back to Double as it is
                ' added. The labels below all start from this plain sum before the per-row
                ' insurance checks and the summary calculation run.
                For Each row As DataRow In Rrdt.Rows
                    ' NetAmt was formatted without group digits, so each value converts cleanly.
                    ' Rows of 1500.00, 200.00 and 200.00 give a Grossamt of 1900.
                    Grossamt += row.Item("NetAmt").ToString()
                Next

                lblGross.InnerText = FormatNumber(Grossamt, decimalCount, , , False)
                lblNet.InnerText = FormatNumber(Grossamt, decimalCount, , , False)
                lblPatientPay.InnerText = FormatNumber(Grossamt, decimalCount, , , False)
                lblNetAmt.InnerText = FormatNumber(Grossamt, decimalCount, , , False)
                lblPatientPayable.InnerText = FormatNumber(Grossamt, decimalCount, , , False)
                lblPatientPayable.InnerText = FormatNumber(Grossamt, decimalCount, , , False)
                ' Binding replaces every row the repeater showed before with the rows of Rrdt.
                RptProcedReq.DataSource = Rrdt
                RptProcedReq.DataBind()
                ' Rows whose hidRemovd holds 1 are left out of the insurance check. The value must
                ' parse as a number.
                For insir As Integer = 0 To RptProcedReq.Items.Count - 1
                    If CDbl(CType(RptProcedReq.Items(insir).FindControl("hidRemovd"), HtmlInputHidden).Value) <> 1 Then
                        CheckInsurance("I", insir, "N")
                    End If
                Next


                ' The summary is worked out once, after the insurance check has run for every row
                ' not marked removed. The user-wise discount check runs after it.
                CalculateSummaryAmount()
                UserWiseDiscountChecking()


                Dim supermsgcond As Integer = 0
                Dim pdueflg As Boolean = True
                Dim objRegBl As RegistrationBLL
                Dim pendingdue As String = ""
                objRegBl = New RegistrationBLL
                ' The pharmacy due check uses the same patient number and the hospital code held
                ' in hfmhcode, and returns its answer as text.
                pendingdue = objRegBl.CheckPharmacyDuePatient(txtPatientID.Value, hfmhcode.Value)
                ' A due alert is raised only while hdnDueAlert is N and the pharmacy check returns
                ' neither False nor 0. The amount is shown with the bill's decimal count.
                If pendingdue <> "False" And hdnDueAlert.Value = "N" Then
                    If pendingdue <> "0" Then
                        ' FormatNumber needs pendingdue to be numeric. A due of 2500 with two
                        ' decimals shows as 2500.00 in the message, while non-numeric text raises
                        ' and ends the load in the Catch after the repeater is already bound.
                        _genfun.RunScript(Me, "$('#divconfirmation').text('The patient already have a due of Rs.  " & FormatNumber(pendingdue, decimalCount, , , False) & "');", True)
                        If supermsgcond = 1 Then
                            _genfun.RunScript(Me, "PatientDue('L');", True)
                            supermsgcond = 0
                        ElseIf supermsgcond = 2 Then
                            _genfun.RunScript(Me, "PatientDue('D');", True)
                            supermsgcond = 0
                        Else
                            _genfun.RunScript(Me, "PatientDue('N');", True)
                        End If
                        pdueflg = False
                    End If
                End If
                ' Hold is shown and Unhold hidden after every load that is not a package, as the
                ' package path does before it exits.
                btnUnhold.Visible = False
                btnHold.Visible = True
                ' The last control of the repeater is its footer, which holds the entry box for
                ' the next procedure.
                CType(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("TxtProcedurelist"), HtmlInputText).Focus()

            Else
                ' Only the repeater is cleared here. The amount labels, hidPrslno and the doctor
                ' fields keep what they held before.
                RptProcedReq.DataSource = New DataTable
                RptProcedReq.DataBind()
            End If

        Catch ex As Exception
            ' Any failure is logged with the method name and the request URL, then swallowed.
            ' Fields set before the failure keep their new values.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Makes the procedures of package pkCode the bill lines (NewLine), each at its package rate and
    ''' units, linked to request prSlno when the package comes from a request. The package rules of
    ''' CheckInsurance ("P") then price each line against hidPackage, the scheme and the admission,
    ''' which is why fromRequest (as LoadProcedureList passes it) needs no use here; the summary is
    ''' totalled last. A code that is no package of the hospital is refused with a warning, leaves
    ''' the lines as they are and no package chosen, and gives False.
    ''' </summary>
    Private Function LoadProcedureByPackage(ByVal procMhCode As String, ByVal pkCode As String, ByVal ipNo As String, ByVal scCode As String, ByVal prSlno As String, ByVal fromRequest As String) As Boolean
        Try
            ' The last three arguments are fixed empty values. The returned rows must hold
            ' PDN_TAXSPLITPER and Txn_Cessper, and PDC_ALIAS when aliases apply, because this
            ' method and NewLine read them by name; a missing one raises and the Catch returns
            ' False.
            Dim dtPack As DataTable = _billingBLL.Billing_GetProcedureByPackage(procMhCode, pkCode, ipNo, scCode, "", "", "")
            ' An empty result leaves RptProcedReq as it was. Only hidPackage is cleared, so no
            ' earlier package stays selected.
            If dtPack.Rows.Count = 0 Then
                hidPackage.Value = ""
                _genfun.RunScript(Me, "ShowError('Warning','No such package');", False)
                Return False
            End If
            ' The new table starts empty, so the package lines are numbered from 1.
            Dim dtLines As DataTable = NewLineTable()
            ' One bill line is made for each package row, in the order the lookup returns them.
            For Each dr As DataRow In dtPack.Rows
                ' NewLine has already added the row to dtLines and returns it, so the assignments
                ' below change the row inside the table and no second Add is needed.
                Dim rRow As DataRow = NewLine(dtLines, dr)
                ' The tax split and cess percentages are copied by hand because their source
                ' columns are named PDN_TAXSPLITPER and Txn_Cessper, not Sgstper and Cessper, and
                ' NewLine copies only columns whose names match.
                rRow("Sgstper") = dr("PDN_TAXSPLITPER").ToString()
                rRow("Cessper") = dr("Txn_Cessper").ToString()
                ' PK is forced to Y for every package line, overriding the value NewLine derived
                ' from the source row's PrPkcode. PrPkcode then takes the package code itself.
                rRow("PK") = "Y"
                rRow("PrPkcode") = pkCode
                ' Each line records prSlno as its ProMastSlNo. From LoadProcedureList this is the
                ' ProMastSlNo of the first row returned for the package serial.
                rRow("ProMastSlNo") = prSlno
            Next
            ' hidPackage is set only after every line has been built, so a failure while building
            ' leaves it unchanged and the Catch returns False.
            hidPackage.Value = pkCode
            ' Binding to dtLines replaces everything the repeater showed. Rows LoadProcedureList
            ' had built in Rrdt for earlier serials of the same call are never bound.
            RptProcedReq.DataSource = dtLines
            RptProcedReq.DataBind()
            ' Repeater items follow the row order of dtLines, so item i is package line i when
            ' CheckInsurance runs in mode P.
            For i As Integer = 0 To RptProcedReq.Items.Count - 1
                CheckInsurance("P", i, "N")
            Next
            ' The totals are worked out once, after every package line has been checked.
            CalculateSummaryAmount()
            Return True
        Catch ex As Exception
            ' The failure is logged and reported as False. LoadProcedureList, the caller here,
            ' does not read that result.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds to dtLines (a NewLineTable) a line made from dr, whose columns of the line table's
    ''' names it takes: numbered after the lines before it, with the procedure's alias as its
    ''' category where the hospital shows aliases, the amounts dr does not give 0, units, rate,
    ''' amounts and percentages formatted, insured only for Insured Y, and in the package for a
    ''' package code (PrPkcode).
    ''' </summary>
    Private Function NewLine(ByVal dtLines As DataTable, ByVal dr As DataRow) As DataRow
        ' NewRow only creates a row with the columns of dtLines. The row joins dtLines.Rows at the
        ' Add at the end, which is why the numbering below uses Count + 1.
        Dim rRow As DataRow = dtLines.NewRow
        ' Columns are matched by name and copied as text. A source column with no counterpart is
        ' ignored, and DBNull becomes an empty string, which the zero-fill below turns into 0 for
        ' the listed columns.
        For Each col As DataColumn In dr.Table.Columns
            If dtLines.Columns.Contains(col.ColumnName) Then rRow(col.ColumnName) = dr(col).ToString()
        Next
        ' With 4 lines already in dtLines, the new line gets DataSlno, Slno and ItemSlno 5.
        rRow("DataSlno") = dtLines.Rows.Count + 1
        rRow("Slno") = rRow("DataSlno")
        rRow("ItemSlno") = rRow("DataSlno")
        ' The 000 format pads to three digits: 5 gives 005, and 1234 stays 1234. This is the same
        ' text PadLeft(3) gives in LoadProcedureList.
        rRow("BMC_CNT") = (dtLines.Rows.Count + 1).ToString("000")
        ' The copied Category is kept only for alias mode N with category selection Y or N, the
        ' same choice as the four branches in LoadProcedureList. In every other case dr must have
        ' a PDC_ALIAS column.
        If Not (hidaliasbased.Value = "N" And (hidcatselectstatatus.Value = "Y" Or hidcatselectstatatus.Value = "N")) Then
            rRow("Category") = dr("PDC_ALIAS").ToString()
            rRow("CategoryCode") = rRow("Category")
        End If
        ' Each listed name must be a column of dtLines, or the lookup raises. A missing value
        ' becomes 0, so fields such as Removed and the amounts never reach the page empty.
        For Each colName As String In New String() {"Disc%", "DiscAmt", "NetAmt", "Ded%", "Deduct", "Co%", "CoPayAmt", "SchemeDisc%", "TaxAmt", "ChTax", "CrTax", "SgstCh", "SgstCr", "CgstCh", "CgstCr", "CessAmt", "ChCess", "CrCess", "ReqQty", "Saved", "Removed", "Edited"}
            ' Appending an empty string turns both DBNull and empty text into empty text, so
            ' either one is replaced by 0.
            If rRow(colName) & "" = "" Then rRow(colName) = 0
        Next
        ' Val reads only a leading number and takes a period as the decimal point: 2.5 gives
        ' 2.500, and an empty value or text starting with letters gives 0.000. Group digits are
        ' off.
        rRow("Units") = FormatNumber(Val(rRow("Units") & ""), 3, , , TriState.False)
        ' Amounts use decimalCount places with no group digits. With 2 decimals, a rate of 1500
        ' becomes 1500.00, the plain form LoadProcedureList also stores.
        For Each colName As String In New String() {"Rate", "DiscAmt", "NetAmt", "Deduct", "CoPayAmt", "TaxAmt", "CessAmt"}
            rRow(colName) = FormatNumber(Val(rRow(colName) & ""), decimalCount, , , TriState.False)
        Next
        ' Percentages always get two places, whatever decimalCount is, and use the default
        ' grouping: 12.5 gives 12.50.
        For Each colName As String In New String() {"Disc%", "Ded%", "Co%"}
            rRow(colName) = FormatNumber(Val(rRow(colName) & ""), 2)
        Next
        ' Orgrate copies the rate after formatting, so both columns hold the same text until the
        ' line is priced again.
        rRow("Orgrate") = rRow("Rate")
        ' Only the exact text Y keeps a line insured; N, empty or any other value gives N.
        rRow("Insured") = IIf(rRow("Insured") & "" = "Y", "Y", "N")
        ' A line counts as a package line exactly when it carries a package code.
        rRow("PK") = IIf(rRow("PrPkcode") & "" = "", "N", "Y")
        ' The row is added before it is returned, so the caller gets a row already in dtLines, and
        ' the caller's later edits stay in the table.
        dtLines.Rows.Add(rRow)
        Return rRow
    End Function

    ''' <summary>
    ''' Line hfindex after its units changed. A lab or radiology line of more than one unit is split
    ''' as LoadProcedureList splits them: one line per unit in its place, each of one unit at the
    ''' line's rate, discount percentage and insurance, with the units asked for kept in ReqQty, and
    ''' each priced again by CheckInsurance; the totals follow. Any other line is priced with its new
    ''' units as btAmount prices it.
    ''' </summary>
    Protected Sub btSplitQty_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btSplitQty.ServerClick
        Try
            Dim index As Integer = Val(hfindex.Value) - 1
            ' The units box is read as typed and cut down to a whole number. 3.9 gives 3, while
            ' 1.5 gives 1 and is then priced without a split.
            Dim units As Integer = Int(Val(CType(RptProcedReq.Items(index).FindControl("lblunits"), HtmlInputText).Value))
            ' The category type is looked up from the procedure code in the line's hidden field
            ' and the hospital code mhCode, not taken from any page field.
            Dim pcType As String = _billingBLL.GetProcedureCategoryType(CType(RptProcedReq.Items(index).FindControl("hidProcdreCode"), HtmlInputHidden).Value, mhCode)
            ' Only lab (L) and radiology (R) lines of 2 or more whole units are split. Every other
            ' line, including 0 or negative units, goes to btAmount_ServerClick, and nothing below
            ' runs.
            If (pcType <> "L" And pcType <> "R") Or units < 2 Then
                btAmount_ServerClick(sender, e)
                Exit Sub
            End If
            ' The table is rebuilt from the posted controls, so it holds the user's current edits.
            ' Its row order matches RptProcedReq.Items, which lets index address the same line.
            Dim dtLines As DataTable = LineTable()
            ' line is the row object inside dtLines, so the changes below are made in the table
            ' directly.
            Dim line As DataRow = dtLines.Rows(index)
            ' The original line becomes the first one-unit line, and the copies made below take
            ' its values after these changes. All of them therefore share Units 1.000 and ReqQty
            ' equal to the whole units.
            line("Units") = "1.000"
            line("ReqQty") = units
            ' NetAmt starts at the plain rate, and the discount, deductible and co-pay amounts
            ' start at 0. The percentages are kept, and the amounts are left for the
            ' CheckInsurance calls below.
            line("NetAmt") = line("Rate")
            line("DiscAmt") = 0
            line("Deduct") = 0
            line("CoPayAmt") = 0
            ' units - 1 copies are inserted, each directly after the original. A 4-unit line at
            ' index 2 fills indexes 2 to 5, and the line that was at index 3 moves to index 6.
            For i As Integer = 2 To units
                Dim copy As DataRow = dtLines.NewRow
                ' ItemArray copies every column, so each copy also keeps the original's ItemSlno,
                ' BMC_CNT, ToothNo and ProMastSlNo; only DataSlno and Slno are renumbered next.
                copy.ItemArray = line.ItemArray
                dtLines.Rows.InsertAt(copy, index + 1)
            Next
            For i As Integer = 0 To dtLines.Rows.Count - 1
                dtLines.Rows(i)("DataSlno") = i + 1
                dtLines.Rows(i)("Slno") = i + 1
            Next
            ' Binding puts the split table in the repeater before any line is priced, since
            ' CheckInsurance is called with repeater item indexes.
            RptProcedReq.DataSource = dtLines
            RptProcedReq.DataBind()
            ' Only the new one-unit lines are priced, from index to index + units - 1. Lines
            ' before and after them keep the amounts LineTable read back from the page.
            For i As Integer = index To index + units - 1
                CheckInsurance("R", i, "Y")
            Next
        Catch ex As Exception
            ' A failure after the DataBind leaves the split lines bound in the repeater.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The bill lines as they stand in RptProcedReq, as a line table (NewLineTable) to bind again:
    ''' the texts of the line's cells and the values of its boxes and hidden fields. Columns no
    ''' control of the line keeps (CategoryCode, LabCode, pcc_type, ...) come back empty.
    ''' </summary>
    Private Function LineTable() As DataTable
        Dim dtLines As DataTable = NewLineTable()
        ' Each entry pairs a column name with the ID of the control that holds it, written as
        ' Column=ControlID. The pieces are joined and then split on commas, so every continued
        ' piece must end with a comma; otherwise its last pair and the next piece's first pair
        ' merge into one entry.
        Dim fields As String() = ("Units=lblunits,Rate=lblRate,Disc%=lblDiscPercentage,DiscAmt=lbldiscamt,NetAmt=hidNtAmt,Ded%=lbldedperc,Deduct=lblDeduct," &
            "Co%=lblCopayperc,CoPayAmt=lblcopayamt,DiscAuth=hidDcAuth,DiscAuthCode=hidDcAuthCode,DiscountCategory=hidDiscCtegory," &
            "DiscountCategoryCode=hidDiscCtegoryCode,ProcedureCode=hidProcdreCode,ProMastSlNo=hidProMastSlNo,Removed=hidRemovd,ItemSlno=hidItemSlno," &
            "BMC_CNT=hidBMCCNT,PAC_REJECT=hfRejectedStatus,approvalreqd=hfProcApprovalreqd,CreditExcludeProc=hidExcludeProc,PrPkcode=hidPrPkcode," &
            "PrRemark=hidPrRemark,RateEdit=hidRateEdit,ToothNo=hidToothNo,InsConsult=hidinConsult,ProDoCode=hfProcDoCode,SH_DATE=hidShDate," &
            "OPC_SLNO=hidprOpcSlno,Tax=hidTax,TaxCode=hidTaxCode,TaxSalePer=hidSalesperc,TaxAmt=hidtaxamt,Sgstper=hidSgstper,ChTax=hidChTax," &
            "CrTax=hidCrTax,SgstCh=hidSgstCh,SgstCr=hidSgstCr,CgstCh=hidCgstCh,CgstCr=hidCgstCr,SchemeDisc%=hidSchemeDiscper,Orgrate=hidOrgrate," &
            "Cessper=hidCessper,CessAmt=hidCessAmt,ChCess=hidChCess,CrCess=hidCrCess").Split(","c)
        ' Rows are added in item order, so row i of the result is repeater item i.
        ' btSplitQty_ServerClick depends on this to find a line by index.
        For Each item As RepeaterItem In RptProcedReq.Items
            ' Each row starts empty and is filled only from this item's controls, so columns
            ' nothing maps stay empty.
            Dim dr As DataRow = dtLines.NewRow
            ' Each item must contain rwSeleceted as a server-side table row.
            Dim cells As HtmlTableCellCollection = CType(item.FindControl("rwSeleceted"), HtmlTableRow).Cells
            ' The display cells are read by position: cell 1 holds the category, 2 the procedure,
            ' 3 the lab and 18 the pickup person. Each cell's first control must be the literal
            ' that data binding creates from its text, so moving a column in the markup makes
            ' these reads pick the wrong text or raise.
            dr("Category") = CType(cells(1).Controls(0), DataBoundLiteralControl).Text.Trim
            dr("Procedure") = CType(cells(2).Controls(0), DataBoundLiteralControl).Text.Trim
            dr("Lab") = CType(cells(3).Controls(0), DataBoundLiteralControl).Text.Trim
            dr("PickUpBy") = CType(cells(18).Controls(0), DataBoundLiteralControl).Text.Trim
            ' A text-box control gives its Value; any other control is cast to a hidden field. A
            ' control of another type, or an ID that is not found in the item, raises.
            For Each field As String In fields
                Dim ctrl As Control = item.FindControl(field.Split("="c)(1))
                ' Splitting on = works because no column name or control ID in the list contains
                ' an equals sign, and names such as Disc% keep their percent sign.
                dr(field.Split("="c)(0)) = If(TypeOf ctrl Is HtmlInputText, CType(ctrl, HtmlInputText).Value, CType(ctrl, HtmlInputHidden).Value)
            Next
            ' Checkbox states come from the posted form, so a box the user unticked gives N even
            ' when the line was bound as insured.
            dr("Insured") = IIf(CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked, "Y", "N")
            ' chkpk is read as a server CheckBox and chkInsured as an HTML checkbox, so each cast
            ' must match the control type used in the markup.
            dr("PK") = IIf(CType(item.FindControl("chkpk"), CheckBox).Checked, "Y", "N")
            ' The approval code is read from a server TextBox, not from the field list above.
            dr("ApprovalCode") = CType(item.FindControl("lblApprovalCode"), TextBox).Text
            dtLines.Rows.Add(dr)
        Next
        Return dtLines
    End Function

    ''' <summary>
    ''' Brings the items ticked in the pending list into the bill through LoadProcedureList, and
    ''' closes the list.
    ''' </summary>
    Protected Sub btSelectItem_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btSelectItem.ServerClick
        Try
            ' PendingItemsTicked supplies the ticked pending items. Each entry's PRSlno and
            ' ProcedureCode are what LoadProcedureList uses to look the item up.
            Dim prlst As List(Of InvestigationDto) = PendingItemsTicked()
            ' With nothing ticked, the warning is shown, the dialog stays open and the bill is
            ' left as it was.
            If prlst.Count = 0 Then
                _genfun.RunScript(Me, "ShowError('Warning','Select the items to bill');", False)
                Exit Sub
            End If
            ' LoadProcedureList handles its own failures, so the line below runs even when the
            ' load fails part way.
            LoadProcedureList(prlst)
            ' The close script is registered after the load, so the dialog closes whether or not
            ' any row was added.
            RunScript("$('#divPendingList:ui-dialog').dialog('close');", False)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
