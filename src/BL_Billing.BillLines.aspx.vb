Imports System.Web
Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.Services.Protocols
Imports System.Data
Imports System.Math
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.IO
Imports System.Security.Cryptography
Imports System.Web.UI
Imports System.ComponentModel
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Class BL_Billing
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Prices one bill line or the entry row and writes the result back into its controls. sFrom
    ''' picks the source: "F" is the entry row; "I", "P", "PR" or SplitQty "Y" take row rowCount
    ''' (zero-based); any other value, "R" and "C" included, takes the row in hfindex (one-based),
    ''' or the entry row when there are no rows or hfindex is zero. The steps run in order: read
    ''' inputs, settle insured status and rate, work out discount, deduction and co-payment, then
    ''' tax and its split, write the controls, and for a row total the bill.
    ''' </summary>
    Public Sub CheckInsurance(Optional ByVal sFrom As String = "", Optional ByVal rowCount As Integer = 0, Optional ByVal SplitQty As String = "N")

        ' Everything below runs inside one Try. Any exception, such as a row index outside
        ' RptProcedReq.Items, is logged by the Catch at the end and swallowed. The controls
        ' already written stay as they are, and the totals are skipped.
        Try
            Dim rate As Object
            Dim ProcedureCode As Object
            Dim units As Object
            Dim procMasSlno As String
            Dim prrate As Double
            Dim itemval As Integer
            Dim StrApproval As String = ""
            Dim ExcludeProc As String = "N"
            Dim BillDate As Date
            ' The amounts start at zero, and zero carries meaning below. A zero discount,
            ' deduction or co-payment amount is read as "not given", so its percentage decides it.
            ' A zero discount or co-payment percentage picks up the scheme or insurance value.
            Dim DiscPercent As Decimal = "0.00"
            Dim CoPayper As Decimal = "0.00"
            Dim dedtper As Decimal = "0.00"
            Dim Discamt As Decimal = "0.00"
            Dim DedctAmt As Decimal = "0.00"
            Dim CoPayAmount As Decimal = "0.00"
            Dim CashPatNetAmt As Decimal = "0.00"
            Dim ItemInsured As Decimal = "0.00"
            Dim DiscCatCode As String = ""
            Dim DiscAuth As String = ""
            Dim DiscCtegory As String = ""
            Dim DiscAuthority As String = ""
            Dim strdisc As String = ""
            Dim Insur As String = "N"
            Dim CoperasPerGvn As String = ""
            Dim SchemeDiscPer As String = ""
            Dim srate As String = ""
            ' TaxRate is not charged on the amount: it is the share of TaxAmt that goes into
            ' Taxsalesamt. MHCgst is the percentage charged on the amount, and CessPer is the cess
            ' percentage.
            Dim TaxRate As Decimal = 0.0
            Dim SchemeStatus As String = ""
            Dim MHCgst As Decimal
            Dim CessPer As Decimal
            Dim IP As String = ""
            Dim CopayVal As String = ""
            ' actrate is the rate from GetProcedureDetails. It is only set when sFrom is "I" or
            ' "C", and it is the fallback for a row when no other rate is found.
            Dim actrate As Double
            ' DeductMode and CopayMode, like strdisc for the discount, say which side was edited.
            ' "P" recomputes the amount from the percentage, and "A" recomputes the percentage
            ' from the amount. "" leaves the choice to whether an amount is already present.
            Dim DeductMode As String = ""
            Dim CopayMode As String = ""
            Dim CopayNetAmt As Decimal
            Dim Taxreq As String
            Dim TaxAmt As Decimal
            Dim CessAmt As Decimal
            Dim Taxsalesamt As Decimal
            Dim Taxpurchaseamt As Decimal
            Dim TaxCh As Decimal
            Dim TaxCr As Decimal
            Dim TaxSgstCh As Decimal
            Dim TaxSgstCr As Decimal
            Dim TaxCgstCh As Decimal
            Dim TaxCgstCr As Decimal
            Dim TaxChCess As Decimal
            Dim TaxCrCess As Decimal
            ' BillDate is only passed to the two patient-insurance lookups further down; the label
            ' text is read with the dd/MM/yyyy pattern.
            _genfun.ConvertToDate(lblBillDate.InnerText, BillDate, "dd/MM/yyyy")
            Dim dtCoPayDetails As DataTable
            Dim footer As Boolean = False
            Dim OPCopay = ""

            ' Examples of the choice: CheckInsurance("R") with hfindex "3" prices Items(2);
            ' CheckInsurance("I", 4) prices Items(4); CheckInsurance() with hfindex "0", or with
            ' an empty repeater, prices the entry row.
            If sFrom = "F" Then
                footer = True
            ElseIf (sFrom = "I" Or sFrom = "P" Or sFrom = "PR" Or SplitQty = "Y") Then '' first condition is for item code , second one is for procedure code in billtrans."
                footer = False
                itemval = rowCount
            Else
                ' Val turns an empty or non-numeric hfindex into 0, which also falls back to the
                ' entry row.
                If (RptProcedReq.Items.Count = 0) Or (Val(hfindex.Value) = 0) Then
                    footer = True
                Else
                    ' hfindex is one-based, so it is lowered by one to index Items.
                    itemval = Convert.ToInt32(hfindex.Value) - 1
                    footer = False
                End If
            End If


            If footer = True Then
                ' The entry row is the first child of the repeater's last control and is not one
                ' of RptProcedReq.Items. Its controls carry the hidFoot and txt names read here.
                Dim item As Control = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                ProcedureCode = CType(item.FindControl("hidFootprocedureCode"), HtmlInputHidden).Value
                units = CType(item.FindControl("txtUnits"), HtmlInputText).Value
                procMasSlno = CType(item.FindControl("hidFootPromastSlno"), HtmlInputHidden).Value
                ' prrate is the rate typed in the entry row. It later replaces the scheme rate
                ' when the line has a procedure-master serial (procMasSlno) and prrate is above
                ' zero.
                prrate = Val(CType(item.FindControl("txtRate"), HtmlInputText).Value)
                ' hfDeadcons takes this line's consult flag and is passed on to both
                ' patient-insurance co-payment lookups.
                hfDeadcons.Value = CType(item.FindControl("hidFootinConsult"), HtmlInputHidden).Value
                ' The tax percentages are read only when hidMhcGst is not "N"; otherwise they stay
                ' zero, and so do tax and cess. Commas are stripped first because Val stops at the
                ' first comma, e.g. Val("1,200") is 1.
                If hidMhcGst.Value <> "N" Then
                    MHCgst = Val(CType(item.FindControl("hidFootSalesperc"), HtmlInputHidden).Value.Replace(",", ""))
                    TaxRate = Val(CType(item.FindControl("hidFootSgstper"), HtmlInputHidden).Value.Replace(",", ""))
                    CessPer = Val(CType(item.FindControl("hidFootCessPer"), HtmlInputHidden).Value.Replace(",", ""))
                End If
                ' For the entry row the checkbox alone decides whether the line is insured; no
                ' scheme lookup overrides it here.
                If CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked = True Then
                    Insur = "Y"
                Else
                    Insur = "N"
                End If
                ' Only a reprice ("R") takes the typed rate, discount, deduction and co-payment
                ' from the entry row. Other calls leave them at zero, so scheme and insurance
                ' values fill them in below.
                If sFrom = "R" Then
                    rate = Val(CType(item.FindControl("txtRate"), HtmlInputText).Value)
                    DiscPercent = Val(CType(item.FindControl("txtDiscPercentage"), HtmlInputText).Value)

                    dedtper = Val(CType(item.FindControl("txtDeductPerc"), HtmlInputText).Value)
                    DedctAmt = Val(CType(item.FindControl("txtDeduct"), HtmlInputText).Value)
                    CoPayper = Val(CType(item.FindControl("txtCoPaymentPerc"), HtmlInputText).Value)
                    CoPayAmount = Val(CType(item.FindControl("txtCopaymentAmount"), HtmlInputText).Value)
                    Discamt = Val(CType(item.FindControl("txtDiscAmount"), HtmlInputText).Value)
                    If hidFrom.Value = "DA" Then
                        Discamt = Val(CType(item.FindControl("txtDiscAmount"), HtmlInputText).Value)
                    End If
                    If hidMhcGst.Value <> "N" Then
                        MHCgst = Val(CType(item.FindControl("hidFootSalesperc"), HtmlInputHidden).Value)
                        TaxRate = Val(CType(item.FindControl("hidFootSgstper"), HtmlInputHidden).Value)
                        CessPer = Val(CType(item.FindControl("hidFootCessPer"), HtmlInputHidden).Value)
                    End If
                    ' These hidden fields carry the deduction and co-payment into the shared
                    ' calculation. hfDeductamt and hfdeductperc feed DedctAmt and dedtper, and
                    ' hfcopay feeds CoPayper while it is zero. The insurance lookups below may
                    ' overwrite them, but "R" skips those lookups.
                    hfDeductamt.Value = DedctAmt
                    hfdeductperc.Value = dedtper
                    hfcopay.Value = CoPayper
                    ' The discount authority and category keep what the entry row holds. They are
                    ' written back only if the discount stays above zero.
                    DiscAuthority = CType(item.FindControl("hidFootDiscAuthority"), HtmlInputHidden).Value
                    DiscCatCode = CType(item.FindControl("hidFootDiscountCategoryCode"), HtmlInputHidden).Value
                    DiscCtegory = CType(item.FindControl("txtDiscountCategory"), HtmlInputText).Value
                    DiscAuth = CType(item.FindControl("txtDiscAuthority"), HtmlInputText).Value
                    ' data-prevvalue holds each box's value as this method last wrote it, so a
                    ' difference means the user edited that box since. A changed discount amount
                    ' gives "A" (the percentage follows the amount); otherwise a changed
                    ' percentage, rate or units gives "P". Either way deduction and co-payment are
                    ' recomputed from their percentages. Example: the amount was written as 50.00
                    ' and the user types 80, so strdisc is "A".
                    If Convert.ToDouble(Discamt) <> Val(CType(item.FindControl("txtDiscAmount"), HtmlInputText).Attributes("data-prevvalue")) Then
                        strdisc = "A"
                        DeductMode = "P"
                        CopayMode = "P"
                    ElseIf Convert.ToDouble(DiscPercent) <> Val(CType(item.FindControl("txtDiscPercentage"), HtmlInputText).Attributes("data-prevvalue")) Or rate <> Val(CType(item.FindControl("txtRate"), HtmlInputText).Attributes("data-prevvalue")) Or Val(units) <> Val(CType(item.FindControl("txtUnits"), HtmlInputText).Attributes("data-prevvalue")) Then
                        strdisc = "P"
                        DeductMode = "P"
                        CopayMode = "P"
                    End If

                    ' This check runs after the discount check, so it can override DeductMode. An
                    ' edited deduction amount wins over an edited deduction percentage. The
                    ' co-payment is recomputed from its percentage because its base changed.
                    If Convert.ToDouble(DedctAmt) <> Val(CType(item.FindControl("txtDeduct"), HtmlInputText).Attributes("data-prevvalue")) Then
                        DeductMode = "A"
                        CopayMode = "P"
                    ElseIf Convert.ToDouble(dedtper) <> Val(CType(item.FindControl("txtDeductPerc"), HtmlInputText).Attributes("data-prevvalue")) Then
                        DeductMode = "P"
                        CopayMode = "P"
                    End If
                    ' This check runs last. An edited co-payment percentage keeps "P" and wins
                    ' when both boxes changed; only an edited amount alone gives "A". Example:
                    ' only txtCopaymentAmount changed, from 36 to 40, so CopayMode is "A" and
                    ' CoPayper is worked out from 40.
                    If Convert.ToDouble(CoPayper) <> Val(CType(item.FindControl("txtCoPaymentPerc"), HtmlInputText).Attributes("data-prevvalue")) Then
                        CopayMode = "P"
                    ElseIf Convert.ToDouble(CoPayAmount) <> Val(CType(item.FindControl("txtCopaymentAmount"), HtmlInputText).Attributes("data-prevvalue")) Then
                        CopayMode = "A"
                    End If
                End If

            Else
                ' A row index outside Items throws here and ends in the Catch with nothing
                ' written.
                Dim item As RepeaterItem = RptProcedReq.Items(itemval)
                ProcedureCode = CType(item.FindControl("hidProcdreCode"), HtmlInputHidden).Value
                ' Units come from the row's visible box, so an edited quantity is picked up on
                ' every call.
                units = CType(item.FindControl("lblunits"), HtmlInputText).Value
                procMasSlno = CType(item.FindControl("hidProMastSlNo"), HtmlInputHidden).Value
                ' prrate is taken only when the row's hidRateEdit is "D"; otherwise it stays zero
                ' and the procedure-master rate override below does not apply.
                If CType(item.FindControl("hidRateEdit"), HtmlInputHidden).Value = "D" Then
                    prrate = CType(item.FindControl("hidrte"), HtmlInputHidden).Value
                End If
                hfDeadcons.Value = CType(item.FindControl("hidinConsult"), HtmlInputHidden).Value
                If hidMhcGst.Value <> "N" Then
                    MHCgst = CType(item.FindControl("hidSalesperc"), HtmlInputHidden).Value.Replace(",", "")
                    TaxRate = CType(item.FindControl("hidSgstper"), HtmlInputHidden).Value.Replace(",", "")
                    CessPer = CType(item.FindControl("hidCessper"), HtmlInputHidden).Value.Replace(",", "")
                End If

                ' For "I" and "C" the scheme decides insured status, not the checkbox. The
                ' checkbox is then set to match, so CalculateSummaryAmount and the row styling see
                ' the same answer.
                If sFrom = "I" Or sFrom = "C" Then
                    Dim ScheStatuscheck As String = ""
                    ' A rejected line is never insured: ScheStatuscheck stays "", so Insur ends as
                    ' "N" below.
                    If CType(item.FindControl("hfRejectedStatus"), HtmlInputHidden).Value = "Y" Then
                        CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked = False
                    Else
                        Dim dtProcDetails As DataTable
                        ' The IP number is passed blank when hdipno is "N" or empty.
                        dtProcDetails = billBLL.GetProcedureDetails(ProcedureCode, hfmhcode.Value, hfSchemeCode.Value, If(hdipno.Value = "N" Or hdipno.Value = "", "", hdipno.Value), hfrccode.Value)
                        ' And binds tighter than Or, so this reads: bill type other than "C" and
                        ' "M", or "C" with a scheme code. Only then does the scheme's Sc_Status
                        ' decide. For "M", or "C" without a scheme, the line is never insured, but
                        ' the procedure rate is still taken.
                        If ddlBill.SelectedValue <> "C" And ddlBill.SelectedValue <> "M" Or (ddlBill.SelectedValue = "C" And hfSchemeCode.Value <> "") Then
                            If dtProcDetails.Rows.Count > 0 Then
                                ScheStatuscheck = dtProcDetails.Rows(0).Item("Sc_Status").ToString
                                ' Pdn_Rate is kept as actrate, the fallback when no scheme,
                                ' package or procedure-master rate is found. With no row the
                                ' status is "N" and actrate stays zero.
                                actrate = (dtProcDetails.Rows(0).Item("Pdn_Rate").ToString)
                            Else
                                ScheStatuscheck = "N"
                            End If
                        Else
                            If dtProcDetails.Rows.Count > 0 Then
                                actrate = (dtProcDetails.Rows(0).Item("Pdn_Rate").ToString)
                            End If
                            ScheStatuscheck = "N"
                        End If
                    End If
                    If ScheStatuscheck = "Y" Then
                        Insur = "Y"
                        CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked = True
                    Else
                        Insur = "N"
                        CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked = False
                    End If
                Else
                    If CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked = True Then
                        Insur = "Y"
                    Else
                        Insur = "N"
                    End If
                End If
                ' "R" and "C" price the row from its own stored rate, percentages and amounts.
                ' btAmount_ServerClick copies the typed rate and discount percentage into hidrte
                ' and hiddiscprc before "R", so these reads see the edit.
                If sFrom = "R" Or sFrom = "C" Then
                    rate = CType(item.FindControl("hidrte"), HtmlInputHidden).Value
                    DiscPercent = Val(CType(item.FindControl("hiddiscprc"), HtmlInputHidden).Value)
                    dedtper = Val(CType(item.FindControl("hiddedper"), HtmlInputHidden).Value)
                    DedctAmt = Val(CType(item.FindControl("hidDduct"), HtmlInputHidden).Value)
                    CoPayper = Val(CType(item.FindControl("hidCo"), HtmlInputHidden).Value)
                    CoPayAmount = Val(CType(item.FindControl("lblcopayamt"), HtmlInputText).Value)
                    Discamt = Val(CType(item.FindControl("lbldiscamt"), HtmlInputText).Value)
                    If hidFrom.Value = "DA" Then
                        Discamt = Val(CType(item.FindControl("lbldiscamt"), HtmlInputText).Value)
                    End If

                    ' When hidFrom is "R", the visible rate box is used instead of hidrte.
                    If hidFrom.Value = "R" Then
                        rate = CType(item.FindControl("lblRate"), HtmlInputText).Value
                    End If


                    ' With hidMhcGst "N" the percentages are zero, so no tax or cess is worked out
                    ' for the row.
                    If hidMhcGst.Value <> "N" Then
                        MHCgst = Val(CType(item.FindControl("hidSalesperc"), HtmlInputHidden).Value)
                        TaxRate = Val(CType(item.FindControl("hidSgstper"), HtmlInputHidden).Value)
                        CessPer = Val(CType(item.FindControl("hidCessper"), HtmlInputHidden).Value)
                    Else
                        MHCgst = 0
                        TaxRate = 0
                        CessPer = 0
                    End If

                    hfDeductamt.Value = DedctAmt
                    hfdeductperc.Value = dedtper
                    hfcopay.Value = CoPayper
                    DiscAuthority = CType(item.FindControl("hidDcAuthCode"), HtmlInputHidden).Value
                    DiscCatCode = CType(item.FindControl("hidDiscCtegoryCode"), HtmlInputHidden).Value
                    DiscCtegory = CType(item.FindControl("hidDiscCtegory"), HtmlInputHidden).Value
                    DiscAuth = CType(item.FindControl("hidDcAuth"), HtmlInputHidden).Value
                    ' The row's own approval flag is the starting value. On an insurance or scheme
                    ' bill, a call other than "R" replaces it whenever the scheme lookup returns a
                    ' row.
                    hfapprovalreqd.Value = CType(item.FindControl("hfProcApprovalreqd"), HtmlInputHidden).Value
                    ' This is the same edit detection as for the entry row, made against the row's
                    ' visible boxes. The discount percentage from hiddiscprc is compared with
                    ' lblDiscPercentage's previous value; btAmount_ServerClick copies that box
                    ' into hiddiscprc before "R".
                    If Convert.ToDouble(Discamt) <> Val(CType(item.FindControl("lbldiscamt"), HtmlInputText).Attributes("data-prevvalue")) Then
                        strdisc = "A"
                        DeductMode = "P"
                        CopayMode = "P"
                    ElseIf Convert.ToDouble(DiscPercent) <> Val(CType(item.FindControl("lblDiscPercentage"), HtmlInputText).Attributes("data-prevvalue")) Or rate <> Val(CType(item.FindControl("lblRate"), HtmlInputText).Attributes("data-prevvalue")) Or Val(units) <> Val(CType(item.FindControl("lblunits"), HtmlInputText).Attributes("data-prevvalue")) Then
                        strdisc = "P"
                        DeductMode = "P"
                        CopayMode = "P"
                    End If

                    ' An edited deduction amount beats an edited percentage and makes the
                    ' co-payment follow its percentage. This runs after the discount check, so it
                    ' can replace DeductMode "P" with "A".
                    If Convert.ToDouble(DedctAmt) <> Val(CType(item.FindControl("lblDeduct"), HtmlInputText).Attributes("data-prevvalue")) Then
                        DeductMode = "A"
                        CopayMode = "P"
                    ElseIf Convert.ToDouble(dedtper) <> Val(CType(item.FindControl("lbldedperc"), HtmlInputText).Attributes("data-prevvalue")) Then
                        DeductMode = "P"
                        CopayMode = "P"
                    End If


                    ' The co-payment check runs last and only sets CopayMode. The percentage edit
                    ' is tested first and keeps "P" if both changed.
                    If Convert.ToDouble(CoPayper) <> Val(CType(item.FindControl("lblCopayperc"), HtmlInputText).Attributes("data-prevvalue")) Then
                        CopayMode = "P"
                    ElseIf Convert.ToDouble(CoPayAmount) <> Val(CType(item.FindControl("lblcopayamt"), HtmlInputText).Attributes("data-prevvalue")) Then
                        CopayMode = "A"
                    End If


                End If

            End If

            'Calulation for taking the copayAmt based on category

            If (lblBillMode.InnerText = "IP") And (ddlBill.SelectedValue <> "C" And ddlBill.SelectedValue <> "M") Then
                ' IP is "I" only for an IP bill whose type is neither "C" nor "M". It goes to the
                ' scheme co-payment lookup and also chooses between the OP and IP
                ' patient-insurance lookups below.
                IP = "I"
            End If

            ' A bill with an insurance serial or a scheme code follows the scheme, insurance and
            ' package rules below. Any other bill goes to the Else branch, where only the IP
            ' procedure rate, the procedure-master rate and the package rate apply.
            If hfinsslno.Value <> "" Or hfSchemeCode.Value <> "" Then
                ' A reprice skips every lookup and every rate replacement. The typed rate, and the
                ' deduction and co-payment stored in the hidden fields above, are used as they
                ' are.
                If sFrom <> "R" Then
                    ' Only the first returned row is used.
                    dtCoPayDetails = _billingBLL.GetCopayWithScheme(hfSchemeCode.Value, IP, hfrccode.Value, ProcedureCode, hfmhcode.Value, "")

                    If dtCoPayDetails.Rows.Count > 0 Then
                        ' An insured line takes its discount percentage, approval flag, discount
                        ' authority and category, and co-payment percentage from the scheme. A
                        ' line that is not insured takes zero and "N" instead.
                        If Insur = "Y" Then
                            SchemeDiscPer = dtCoPayDetails.Rows(0).Item("SCN_DISCOUNTPER").ToString
                            SchemeStatus = dtCoPayDetails.Rows(0).Item("SC_STATUS").ToString
                            StrApproval = dtCoPayDetails.Rows(0).Item("SC_APPROVALREQ").ToString
                            hfapprovalreqd.Value = dtCoPayDetails.Rows(0).Item("SC_APPROVALREQ").ToString
                            DiscAuthority = dtCoPayDetails.Rows(0).Item("SCC_DACODE").ToString
                            DiscCatCode = dtCoPayDetails.Rows(0).Item("SCC_DCCODE").ToString
                            DiscCtegory = dtCoPayDetails.Rows(0).Item("DCC_DESC").ToString
                            DiscAuth = dtCoPayDetails.Rows(0).Item("DAC_DESC").ToString
                            CopayVal = dtCoPayDetails.Rows(0).Item("SCN_COPAYPER").ToString
                        Else
                            SchemeDiscPer = 0
                            SchemeStatus = "N"
                            StrApproval = "N"
                            hfapprovalreqd.Value = "N"
                            If Request("PROD") <> "R" Then '' to fetch the details from billtrans
                                DiscAuthority = ""
                                DiscCatCode = ""
                                DiscCtegory = ""
                                DiscAuth = ""
                            End If
                            CopayVal = 0
                        End If
                        ' The scheme rate is taken for every line on a scheme bill, insured or
                        ' not, chosen by IP or OP bill mode. srate stays blank for a bill with
                        ' insurance but no scheme.
                        If hfSchemeCode.Value <> "" Then
                            If lblBillMode.InnerText = "IP" Then
                                srate = dtCoPayDetails.Rows(0).Item("SCN_IPRATE").ToString
                            Else
                                srate = dtCoPayDetails.Rows(0).Item("SCN_OPRATE").ToString
                            End If
                        End If
                    End If

                    ' Co-payment and deduction come from the insurance only for an insured line on
                    ' a bill of type "R", "O" or "I". Every other line gets zero co-payment and
                    ' deduction in the Else below.
                    If Insur = "Y" And (ddlBill.SelectedValue = "R" Or ddlBill.SelectedValue = "O" Or ddlBill.SelectedValue = "I") Then
                        Dim dtCoPay As DataTable
                        ' The insurance category gives a co-payment percentage, for IP or OP by
                        ' bill mode. It also gives INC_EXCLUDELIMIT, kept in ExcludeProc, which
                        ' later decides whether the line adds to hfcreditlimiamt.
                        dtCoPay = _billingBLL.GetCoperBasedOnCategory(hfinsslno.Value, ProcedureCode)
                        If dtCoPay.Rows.Count > 0 Then
                            If lblBillMode.InnerText = "IP" Then
                                OPCopay = dtCoPay.Rows(0).Item("INS_IPCOPAYPER").ToString
                            Else
                                OPCopay = dtCoPay.Rows(0).Item("INS_OPCOPAYPER").ToString

                            End If
                            ExcludeProc = dtCoPay.Rows(0).Item("INC_EXCLUDELIMIT").ToString

                        End If

                        ' When ipno is blank or "N" and the bill is not IP, the OP
                        ' patient-insurance record supplies the co-payment and the deduction
                        ' percentage and amount. Otherwise the IP record supplies the co-payment
                        ' and the deduction is zeroed. With no record, the hidden fields keep
                        ' their earlier values.
                        If (ipno = "" Or ipno = "N") And (IP <> "I") Then
                            Dim dtFromPtInsur As DataTable
                            dtFromPtInsur = _billingBLL.GetCoPayDetailsFromPatInsurance(txtPatientID.Value, CStr(Session("HoCode")), BillDate, hfSchemeCode.Value, hidinsslno.Value, "", hdvisitslno.Value, "op", hfDeadcons.Value)
                            If dtFromPtInsur.Rows.Count > 0 Then
                                CoperasPerGvn = dtFromPtInsur.Rows(0).Item("COPAYMENTPER").ToString
                                hfdeductperc.Value = dtFromPtInsur.Rows(0).Item("OPN_PRODEDUCTPER").ToString
                                hfDeductamt.Value = dtFromPtInsur.Rows(0).Item("OPN_PRODEDUCTAMT").ToString
                            End If
                        Else
                            Dim dtFromIPInsur As DataTable
                            dtFromIPInsur = _billingBLL.GetCoPayDetailsofIPFromPatInsurance(txtPatientID.Value, CStr(Session("HoCode")), BillDate, hfSchemeCode.Value, hdipno.Value, hfDeadcons.Value)
                            If dtFromIPInsur.Rows.Count > 0 Then
                                CoperasPerGvn = dtFromIPInsur.Rows(0).Item("COPAYMENTPER").ToString
                                hfdeductperc.Value = 0
                                hfDeductamt.Value = 0
                            End If
                        End If
                        ' For "C" every co-payment source and the scheme discount are zeroed. None
                        ' of the three branches below then changes hfcopay, so the row keeps the
                        ' co-payment percentage read from it.
                        If sFrom = "C" Then
                            OPCopay = 0 ''added here to make DAReq only for scheme (non zero co-pay happening 
                            CoperasPerGvn = 0
                            CopayVal = 0
                            SchemeDiscPer = 0
                        End If
                        ' The first positive source wins: insurance category, then patient
                        ' insurance, then the scheme. The scheme only counts on a bill with no
                        ' insurance serial. Example: OPCopay "0", CoperasPerGvn "10" and CopayVal
                        ' "20" give hfcopay "10". If no source is positive, hfcopay keeps its
                        ' earlier value.
                        If Val(OPCopay) > 0 Then
                            hfcopay.Value = OPCopay
                        ElseIf Val(CoperasPerGvn) > 0 Then
                            hfcopay.Value = CoperasPerGvn
                        ElseIf Val(CopayVal) > 0 And hfinsslno.Value.Trim = "" Then

                            hfcopay.Value = CopayVal
                        End If
                    Else
                        hfcopay.Value = 0
                        hfdeductperc.Value = 0
                        hfDeductamt.Value = 0
                    End If

                    ' Rate precedence, lowest first: the scheme rate, then a positive prrate on a
                    ' procedure-master line, then a positive package rate; each later one
                    ' overwrites srate. Example: scheme rate 300, prrate 250 and package rate 0
                    ' give srate 250.
                    If procMasSlno <> "" Then
                        If Val(prrate) > 0 Then
                            srate = prrate
                        End If
                    End If
                    Dim dtPackRate As DataTable
                    Dim prkRate As Decimal = 0.0

                    If hidPackage.Value.Trim <> "" Then
                        ' Only the first returned row is used; its Rate is the package rate for
                        ' this procedure.
                        dtPackRate = _billingBLL.Billing_GetProcedureByPackage(mhCode, hidPackage.Value.Trim, ipno, hfSchemeCode.Value.Trim, "", ProcedureCode, "")
                        If dtPackRate.Rows.Count > 0 Then
                            Dim pkschemecode As String = ""
                            If hfSchemeCode.Value.Trim <> "" And dtPackRate.Rows(0).Item("SC_CODE").ToString <> "" Then
                                pkschemecode = dtPackRate.Rows(0).Item("SC_CODE").ToString
                            End If
                            prkRate = dtPackRate.Rows(0).Item("Rate").ToString
                        End If
                        If Val(prkRate) > 0.0 Then
                            srate = prkRate
                        End If
                    End If

                    ' "C" keeps the row's own rate read above. Every other call takes the resolved
                    ' srate, which may be blank.
                    If sFrom <> "C" Then
                        rate = srate

                    End If
                    ' A zero rate falls back to the entry row's hidRate. For a row it falls back
                    ' to actrate, which is non-zero only after an "I" or "C" lookup.
                    If Val(rate) = 0 Then
                        If footer = True Then
                            rate = CType(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("hidRate"), HtmlInputHidden).Value.Replace(",", "")
                        Else
                            rate = actrate
                        End If
                    End If
                End If
                ' CashPatNetAmt is the gross line amount before discount: rate 250 and units 2
                ' give 500.
                CashPatNetAmt = Val(rate) * Val(units)
                ' A line with no discount percentage takes the scheme discount. On a package bill
                ' (hidPackage set) it stays zero instead.
                If DiscPercent = 0 Then
                    If Not hidPackage.Value.Trim = "" Then

                    Else
                        DiscPercent = Val(SchemeDiscPer)
                    End If
                End If
                ' CoPayper is filled from hfcopay only while it is still zero. dedtper is always
                ' reset from hfdeductperc, which holds the typed value unless an insurance lookup
                ' replaced it.
                If CoPayper = 0 Then
                    CoPayper = Val(hfcopay.Value)
                End If
                dedtper = Val(hfdeductperc.Value)

                ' hfcopabased sets the order of the calculation. "N" or blank means discount
                ' first, then deduction on the discounted amount, then co-payment on what remains.
                ' Example: gross 500 with a 10% discount gives 50 and ItemInsured 450; a 20%
                ' deduction gives 90; a 10% co-payment on 360 gives 36.
                If hfcopabased.Value = "N" Or hfcopabased.Value = "" Then

                    ' The percent path applies when no discount amount is given or the percentage
                    ' was edited. The amount path applies when an amount is given or was edited,
                    ' e.g. 80 on 500 gives 16%. FormatNumber rounds to decimalCount places without
                    ' digit grouping before the result goes back into a Decimal.
                    If ((CashPatNetAmt > 0) And (Discamt = 0)) Or strdisc = "P" Then
                        Discamt = FormatNumber(((CashPatNetAmt * DiscPercent) / 100), decimalCount, , , TriState.False)
                        ItemInsured = FormatNumber(CashPatNetAmt - Discamt, decimalCount, , , TriState.False)
                    ElseIf (CashPatNetAmt > 0 And Discamt > 0) Or strdisc = "A" Then
                        If CashPatNetAmt > 0 Then
                            DiscPercent = ((Discamt / CashPatNetAmt) * 100)
                        End If
                        ItemInsured = FormatNumber(CashPatNetAmt - Discamt, decimalCount, , , TriState.False)
                    Else
                        Discamt = 0
                        ItemInsured = 0
                    End If
                    ' The stored deduction amount is used only when it is below ItemInsured.
                    ' Otherwise it drops to zero and the percentage decides, e.g. hfDeductamt 600
                    ' against 450 gives 0.
                    If (Val(hfDeductamt.Value) < ItemInsured) Then
                        DedctAmt = Val(hfDeductamt.Value)
                    Else
                        DedctAmt = 0
                    End If
                    ' The percent path applies when a percentage exists and no amount survived, or
                    ' when DeductMode is "P". Otherwise the amount path applies, e.g. 90 on 450
                    ' gives 20%.
                    If (dedtper <> 0 And ItemInsured > 0 And DedctAmt = 0) Or DeductMode = "P" Then

                        DedctAmt = FormatNumber(ItemInsured * (dedtper / 100), decimalCount, , , TriState.False)
                    ElseIf (DedctAmt > 0 And ItemInsured > 0) Or DeductMode = "A" Then
                        If ItemInsured > 0 Then
                            dedtper = ((DedctAmt / ItemInsured) * 100)
                        End If
                    End If

                    ' The co-payment base is ItemInsured less the deduction. With a base of zero
                    ' or less only an edit mode reaches a branch: "P" still multiplies that base,
                    ' and "A" leaves the percentage unchanged.
                    If (CoPayper > 0 And CashPatNetAmt > 0 And ItemInsured - DedctAmt > 0 And CoPayAmount = 0) Or CopayMode = "P" Then
                        CoPayAmount = FormatNumber((ItemInsured - DedctAmt) * (CoPayper / 100), decimalCount, , , TriState.False)

                    ElseIf (CoPayAmount > 0 And ItemInsured - DedctAmt > 0) Or CopayMode = "A" Then

                        If ItemInsured - DedctAmt > 0 Then
                            CoPayper = (CoPayAmount / (ItemInsured - DedctAmt)) * 100
                        End If
                    End If

                ElseIf hfcopabased.Value = "G" Then
                    ' "G" takes deduction and co-payment from the gross amount, not the discounted
                    ' one, and then works out the discount on the gross as well. Example: gross
                    ' 500, a 10% deduction gives 50, a 20% co-payment of 450 gives 90, a 10%
                    ' discount gives 50, and ItemInsured is 450.
                    If (Val(hfDeductamt.Value) < CashPatNetAmt) Then
                        DedctAmt = Val(hfDeductamt.Value)
                    Else
                        DedctAmt = 0
                    End If
                    ' A positive gross that does not take the percent path recomputes the
                    ' percentage from the amount, whatever DeductMode says.
                    If (DedctAmt = 0 And dedtper <> 0 And CashPatNetAmt > 0) Or DeductMode = "P" Then
                        DedctAmt = FormatNumber(CashPatNetAmt * (dedtper / 100), decimalCount, , , TriState.False)
                    ElseIf (CashPatNetAmt > 0) Then
                        dedtper = (DedctAmt / CashPatNetAmt) * 100
                    End If


                    If (CoPayper > 0 And CashPatNetAmt > 0 And CashPatNetAmt - DedctAmt > 0 And CoPayAmount = 0) Or CopayMode = "P" Then
                        CoPayAmount = FormatNumber((CashPatNetAmt - DedctAmt) * (CoPayper / 100), decimalCount, , , TriState.False)

                    ElseIf (CoPayAmount > 0 And CashPatNetAmt - DedctAmt > 0) Or CopayMode = "A" Then
                        If CashPatNetAmt - DedctAmt > 0 Then
                            CoPayper = (CoPayAmount / (CashPatNetAmt - DedctAmt)) * 100
                        End If
                    End If

                    ' And binds tighter than Or. So a positive gross with no discount amount, or
                    ' an edited percentage, takes the percent path.
                    If (CashPatNetAmt > 0) And (Discamt = 0) Or strdisc = "P" Then
                        Discamt = FormatNumber(((CashPatNetAmt * DiscPercent) / 100), decimalCount, , , TriState.False)
                        ItemInsured = FormatNumber(CashPatNetAmt - Discamt, decimalCount, , , TriState.False)
                    ElseIf (CashPatNetAmt > 0 And Discamt > 0) Or strdisc = "A" Then
                        If CashPatNetAmt > 0 Then
                            DiscPercent = (Discamt / CashPatNetAmt) * 100
                        End If
                        ItemInsured = FormatNumber(CashPatNetAmt - Discamt, decimalCount, , , TriState.False)
                    Else
                        Discamt = 0
                        ItemInsured = 0
                    End If

                ElseIf hfcopabased.Value = "D" Then
                    ' "D" takes deduction and co-payment on the gross as in "G", but the discount
                    ' then applies only to what remains after them. Example: gross 500, a 10%
                    ' deduction gives 50, a 20% co-payment of 450 gives 90, CopayNetAmt is 360, a
                    ' 10% discount gives 36, and ItemInsured is 464.
                    If (Val(hfDeductamt.Value) < CashPatNetAmt) Then
                        DedctAmt = Val(hfDeductamt.Value)
                    Else
                        DedctAmt = 0
                    End If
                    If (DedctAmt = 0 And dedtper <> 0 And CashPatNetAmt > 0) Or DeductMode = "P" Then
                        DedctAmt = FormatNumber(CashPatNetAmt * (dedtper / 100), decimalCount, , , TriState.False)
                    ElseIf (CashPatNetAmt > 0) Then
                        dedtper = (DedctAmt / CashPatNetAmt) * 100
                    End If


                    If (CoPayper > 0 And CashPatNetAmt > 0 And CashPatNetAmt - DedctAmt > 0 And CoPayAmount = 0) Or CopayMode = "P" Then
                        CoPayAmount = FormatNumber((CashPatNetAmt - DedctAmt) * (CoPayper / 100), decimalCount, , , TriState.False)

                    ElseIf (CoPayAmount > 0 And CashPatNetAmt - DedctAmt > 0) Or CopayMode = "A" Then
                        If CashPatNetAmt - DedctAmt > 0 Then
                            CoPayper = (CoPayAmount / (CashPatNetAmt - DedctAmt)) * 100
                        End If
                    End If

                    CopayNetAmt = FormatNumber(CashPatNetAmt - (CoPayAmount + DedctAmt), decimalCount, , , TriState.False)

                    ' When deduction and co-payment use up the whole gross there is nothing left
                    ' to discount. In this mode the discount percentage is never recomputed from
                    ' an amount.
                    If CopayNetAmt > 0 Then
                        Discamt = FormatNumber(((CopayNetAmt * DiscPercent) / 100), decimalCount, , , TriState.False)
                    Else
                        Discamt = 0
                    End If
                    If CashPatNetAmt > 0 Then
                        ItemInsured = FormatNumber((CashPatNetAmt - Discamt), decimalCount, , , TriState.False)
                    Else
                        ItemInsured = 0
                    End If

                End If
                ' Lines with ExcludeProc "Y", and every line of a type "R" bill, add their insured
                ' share to the running hfcreditlimiamt. That share is ItemInsured less deduction
                ' and co-payment, e.g. 450 − (90 + 36) adds 324. A blank hfcreditlimiamt starts at
                ' "0.00".
                If ExcludeProc = "Y" Or ddlBill.SelectedValue = "R" Then
                    If hfcreditlimiamt.Value = "" Then
                        hfcreditlimiamt.Value = "0.00"
                    End If
                    hfcreditlimiamt.Value = Convert.ToDecimal(hfcreditlimiamt.Value) + ItemInsured - (DedctAmt + CoPayAmount)
                End If
            Else

                ' Outside a reprice the rate is resolved again. For an IP bill without a scheme,
                ' the IP procedure rate and discount amount come first; then the same
                ' procedure-master and package overrides apply as above.
                If sFrom <> "R" Then
                    If lblBillMode.InnerText = "IP" And (SchemeStatus = "" Or SchemeStatus = "N") And (hfSchemeCode.Value = "") Then
                        Dim Proamt As Decimal = "0.00"
                        Dim DiscProcamt As Decimal = "0.00"
                        Dim dtRateProc As DataTable
                        dtRateProc = _billingBLL.GetIPProcRate(hfrccode.Value, ProcedureCode, hfmhcode.Value)
                        If dtRateProc.Rows.Count > 0 Then
                            ' A positive PDN_AMOUNT becomes the rate, and a positive
                            ' PDN_DISCAMOUNT becomes the discount amount, from which the
                            ' percentage is derived below.
                            Proamt = Convert.ToDecimal(dtRateProc.Rows(0).Item("PDN_AMOUNT").ToString)
                            DiscProcamt = Convert.ToDecimal(dtRateProc.Rows(0).Item("PDN_DISCAMOUNT").ToString)
                            If Proamt > 0 Then
                                srate = Proamt
                            End If
                            If DiscProcamt > 0 Then
                                Discamt = DiscProcamt
                            End If
                        End If
                    End If
                    If procMasSlno <> "" Then
                        If Val(prrate) > 0 Then
                            srate = prrate

                        End If
                    End If
                    Dim dtPackRate As DataTable
                    Dim prkRate As Decimal = 0.0

                    If hidPackage.Value.Trim <> "" Then
                        dtPackRate = _billingBLL.Billing_GetProcedureByPackage(mhCode, hidPackage.Value.Trim, ipno, hfSchemeCode.Value.Trim, "", ProcedureCode, "")
                        If dtPackRate.Rows.Count > 0 Then
                            Dim pkschemecode As String = ""
                            If hfSchemeCode.Value.Trim <> "" And dtPackRate.Rows(0).Item("SC_CODE").ToString <> "" Then
                                pkschemecode = dtPackRate.Rows(0).Item("SC_CODE").ToString
                            End If
                            prkRate = dtPackRate.Rows(0).Item("Rate").ToString
                        End If
                        If Val(prkRate) > 0 Then
                            srate = prkRate
                        End If
                    End If
                    If sFrom <> "C" Then
                        rate = srate

                    End If
                    If Val(rate) = 0 Then

                        If footer = True Then
                            rate = CType(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0).FindControl("hidRate"), HtmlInputHidden).Value.Replace(",", "")

                        Else
                            rate = actrate
                        End If
                    End If
                End If
                CashPatNetAmt = Val(rate) * Val(units)
                ' Here the amount is tested first. A given or edited amount sets the percentage,
                ' e.g. 30 on 300 gives 10%; otherwise a percentage sets the amount; otherwise
                ' there is no discount. With a zero gross the percentage is left untouched.
                If Discamt > 0 And CashPatNetAmt > 0 Or strdisc = "A" Then
                    If CashPatNetAmt > 0 Then
                        DiscPercent = (Discamt * 100) / CashPatNetAmt
                    End If
                ElseIf CashPatNetAmt > 0 And DiscPercent > 0 Or strdisc = "P" Then
                    Discamt = FormatNumber(((CashPatNetAmt * DiscPercent) / 100), decimalCount, , , TriState.False)
                Else
                    Discamt = 0
                End If
                ' With a zero gross, ItemInsured stays zero.
                If CashPatNetAmt > 0 Then
                    ItemInsured = FormatNumber(CashPatNetAmt - Discamt, decimalCount, , , TriState.False)
                End If
            End If
            ' The limit check reads the discount percentages currently shown in the boxes, not the
            ' one just worked out, which is only written further down. A refusal exits before
            ' anything is written back or totalled, so the line's amounts and the bill totals keep
            ' their previous values.
            If UserWiseDiscountChecking() = False Then
                Exit Sub
            End If
            ' For bill type "I", tax needs both the pharmacy tax parameter for this IP number and
            ' hidTaxReqd, and this branch never works out cess. With no parameter row, Taxreq
            ' stays Nothing, which does not equal "Y", so there is no tax.
            If ddlBill.SelectedValue = "I" Then
                Dim objPharmacyBLL As PharmacyBLL = New PharmacyBLL()
                Dim dtTaxParams As DataTable
                dtTaxParams = objPharmacyBLL.GetTaxRequiredParameter(hdipno.Value, "")
                If dtTaxParams.Rows.Count > 0 Then
                    Taxreq = If(IsDBNull(dtTaxParams.Rows(0).Item("Taxreq")), "", dtTaxParams.Rows(0).Item("Taxreq"))
                End If

                If Taxreq = "Y" And hidTaxReqd.Value = "Y" Then
                    ' hidTaxOnNet "Y" taxes the discounted amount; otherwise the gross is taxed.
                    ' At 12%, 450 gives 54 and 500 gives 60.
                    If hidTaxOnNet.Value = "Y" Then
                        TaxAmt = (ItemInsured * MHCgst) / 100
                    Else

                        TaxAmt = (CashPatNetAmt * MHCgst) / 100
                    End If
                Else

                    TaxAmt = 0
                End If

            Else
                ' Other bill types only need hidTaxReqd. Cess is worked out on the same base, and
                ' only when there is a tax.
                If hidTaxReqd.Value = "Y" Then
                    If hidTaxOnNet.Value = "Y" Then
                        TaxAmt = (ItemInsured * MHCgst) / 100
                        If TaxAmt > 0 Then
                            CessAmt = (ItemInsured * CessPer) / 100
                        End If
                    Else
                        TaxAmt = (CashPatNetAmt * MHCgst) / 100
                        If TaxAmt > 0 Then
                            CessAmt = (CashPatNetAmt * CessPer) / 100
                        End If
                    End If
                End If

            End If

            ' "V" rounds tax and cess to decimalCount places with Math.Round's default
            ' round-half-to-even rule. "Y" truncates the tax to decimalCount places and, if the
            ' last digit is odd, adds one unit so it ends even. With two places, 54.573 becomes
            ' 54.57 and then 54.58, while 54.567 becomes 54.56 and stays. Cess is not rounded
            ' under "Y".
            If hidTaxReqd.Value = "Y" Then
                If hidMhcGst.Value = "V" Then
                    TaxAmt = Math.Round(CDbl(TaxAmt), decimalCount)
                    CessAmt = Math.Round(CDbl(CessAmt), decimalCount)
                ElseIf hidMhcGst.Value = "Y" Then
                    TaxAmt = Math.Truncate(CDbl(TaxAmt) * (10 ^ decimalCount)) / (10 ^ decimalCount)
                    If Math.Round(CDbl(TaxAmt) * (10 ^ decimalCount)) Mod 2 <> 0 Then
                        TaxAmt = CDbl(TaxAmt) + (1 / (10 ^ decimalCount))
                    End If
                End If

                ' Under "Y" the tax is split by TaxRate into Taxsalesamt, which is rounded, and
                ' Taxpurchaseamt, the remainder, so the two parts add up to TaxAmt. Example: 54.58
                ' at 50 gives 27.29 and 27.29. Any other hidMhcGst leaves both parts at zero.
                If hidMhcGst.Value = "Y" Then
                    If TaxRate > 0 Then
                        Taxsalesamt = FormatNumber((TaxAmt * TaxRate) / 100, decimalCount, , , TriState.False)
                        Taxpurchaseamt = TaxAmt - Taxsalesamt
                    End If

                Else
                    Taxsalesamt = 0
                    Taxpurchaseamt = 0
                End If

                ' On an insured line of a bill other than "C", tax and cess are split between the
                ' patient (Ch) and the credit side (Cr) in proportion to deduction plus
                ' co-payment. CopayShare is that sum as a percentage of ItemInsured in mode "N",
                ' and of the gross in "G" and "D". Example: (36 + 90) / 450 gives 28%, so a tax of
                ' 54.58 gives Ch 15.28 and Cr 39.30.
                If Insur = "Y" And ddlBill.SelectedValue <> "C" Then
                    Dim CopayShare As Decimal = 0.0
                    If hfcopabased.Value = "N" Or hfcopabased.Value = "" Then
                        If ItemInsured > 0 Then
                            CopayShare = ((CoPayAmount + DedctAmt) / ItemInsured) * 100
                        Else
                            CopayShare = 0
                        End If
                    Else
                        If CashPatNetAmt > 0 Then
                            CopayShare = ((CoPayAmount + DedctAmt) / CashPatNetAmt) * 100
                        Else
                            CopayShare = 0
                        End If
                    End If

                    TaxCh = (TaxAmt * CopayShare) / 100
                    ' Only the Ch part is rounded. Cr is the remainder, so Ch plus Cr equals the
                    ' unsplit amount.
                    TaxCh = Math.Round(TaxCh, decimalCount)
                    TaxCr = TaxAmt - TaxCh


                    TaxSgstCh = (Taxsalesamt * CopayShare) / 100
                    TaxSgstCh = Math.Round(TaxSgstCh, decimalCount)
                    TaxSgstCr = Taxsalesamt - TaxSgstCh

                    TaxCgstCh = (Taxpurchaseamt * CopayShare) / 100
                    TaxCgstCh = Math.Round(TaxCgstCh, decimalCount)
                    TaxCgstCr = Taxpurchaseamt - TaxCgstCh

                    TaxChCess = (CessAmt * CopayShare) / 100
                    TaxChCess = Math.Round(TaxChCess, decimalCount)
                    TaxCrCess = CessAmt - TaxChCess
                ElseIf ddlBill.SelectedValue = "C" Then
                    TaxCh = TaxAmt
                    TaxCr = FormatNumber(0, , , , TriState.False)
                    TaxSgstCh = Taxsalesamt
                    TaxCgstCh = Taxpurchaseamt
                    TaxSgstCr = 0
                    TaxCgstCr = 0
                    TaxChCess = FormatNumber(CessAmt, decimalCount, , , TriState.False)
                    TaxCrCess = FormatNumber(0, decimalCount, , , TriState.UseDefault)
                ElseIf (ddlBill.SelectedValue = "R" Or ddlBill.SelectedValue = "I" Or ddlBill.SelectedValue = "O") And (hidinsslno.Value <> "" Or hfSchemeCode.Value <> "") Then
                    TaxCh = FormatNumber(TaxAmt, decimalCount, , , TriState.False)
                    TaxCr = FormatNumber(0, , , , TriState.False)

                    TaxSgstCh = Taxsalesamt
                    TaxCgstCh = Taxpurchaseamt
                    TaxSgstCr = 0
                    TaxCgstCr = 0
                    TaxChCess = FormatNumber(CessAmt, decimalCount, , , TriState.False)
                    TaxCrCess = FormatNumber(0, decimalCount, , , TriState.UseDefault)

                ElseIf ddlBill.SelectedValue = "R" Then
                    ' A type "R" bill without insurance or a scheme puts all tax and cess on the
                    ' credit side. Every remaining case charges them in full on the Ch side.
                    TaxCh = FormatNumber(0, decimalCount, , , TriState.False)
                    TaxCr = FormatNumber(TaxAmt, decimalCount, , , TriState.False)
                    TaxSgstCh = 0
                    TaxCgstCh = 0
                    TaxSgstCr = Taxsalesamt
                    TaxCgstCr = Taxpurchaseamt
                    TaxChCess = FormatNumber(0, decimalCount, , , TriState.UseDefault)
                    TaxCrCess = FormatNumber(CessAmt, decimalCount, , , TriState.False)

                Else
                    TaxCh = FormatNumber(TaxAmt, decimalCount, , , TriState.False)
                    TaxCr = FormatNumber(0, , , TriState.False)

                    TaxSgstCh = Taxsalesamt
                    TaxCgstCh = Taxpurchaseamt
                    TaxSgstCr = 0
                    TaxCgstCr = 0
                    TaxChCess = FormatNumber(CessAmt, decimalCount, , , TriState.False)
                    TaxCrCess = FormatNumber(0, decimalCount, , , TriState.UseDefault)
                End If

            End If

            ' A package line on a "P" call carries no approval, discount, deduction or co-payment,
            ' so its net is the full gross. This runs after the tax above, so the tax amounts keep
            ' the values worked out from the earlier figures.
            If sFrom = "P" AndAlso CType(RptProcedReq.Items(itemval).FindControl("hidPrPkcode"), HtmlInputHidden).Value.Trim <> "" Then
                hfapprovalreqd.Value = "N"
                DiscPercent = 0
                Discamt = 0
                dedtper = 0
                DedctAmt = 0
                CoPayper = 0
                CoPayAmount = 0
                ItemInsured = CashPatNetAmt - Discamt
            End If

            ' A line that is not insured, on an insurance or scheme bill, pays no deduction or
            ' co-payment, whatever was read or computed above. Its discount stays.
            If Insur = "N" And (hfinsslno.Value <> "" Or hfSchemeCode.Value <> "") Then
                dedtper = 0
                DedctAmt = 0
                CoPayper = 0
                CoPayAmount = 0
                ItemInsured = CashPatNetAmt - Discamt
            End If

            ' Every value written back is also stored in data-prevvalue, so the next reprice
            ' treats only later edits as changes. Percentages use two places, units three and
            ' amounts decimalCount, all without digit grouping.
            If footer = True Then
                Dim item As Control = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
                CType(item.FindControl("txtRate"), HtmlInputText).Value = FormatNumber(Val(rate), decimalCount, , , TriState.False).Replace(",", "")
                CType(item.FindControl("txtRate"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(Val(rate), decimalCount, , , TriState.False).Replace(",", "")
                CType(item.FindControl("hidRate"), HtmlInputHidden).Value = FormatNumber(Val(rate), decimalCount, , , TriState.False).Replace(",", "")
                CType(item.FindControl("txtUnits"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(Val(units), 3, , , TriState.False).Replace(",", "")



                ' The rate box opens when the rate or the original rate is zero. Otherwise, under
                ' rate-edit parameter "N", it opens only for a user with the rate-edit right on a
                ' procedure whose rate may be edited. Any other parameter value locks it.
                If (Val(rate) = 0) Or Val(CType(item.FindControl("hidFootOrgrate"), HtmlInputHidden).Value) = 0 Then
                    CType(item.FindControl("txtRate"), HtmlInputText).Attributes.Remove("disabled")
                Else

                    If hidrateedit.Value = "N" Then
                        If hidrateeditrights.Value = "yes" And CType(item.FindControl("hidFootRateEdit"), HtmlInputHidden).Value = "Y" Then
                            CType(item.FindControl("txtRate"), HtmlInputText).Attributes.Remove("disabled")
                        Else
                            CType(item.FindControl("txtRate"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        End If
                    Else
                        CType(item.FindControl("txtRate"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    End If
                End If
                CType(item.FindControl("txtDiscPercentage"), HtmlInputText).Value = FormatNumber(Val(DiscPercent.ToString.Trim), 2, , , TriState.False)
                CType(item.FindControl("txtDiscPercentage"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(DiscPercent.ToString.Trim, 2, , , TriState.False)
                CType(item.FindControl("hidFootDiscPercentage"), HtmlInputHidden).Value = FormatNumber(DiscPercent.ToString.Trim, 2, , , TriState.False)
                CType(item.FindControl("hidDiscPercentage"), HtmlInputHidden).Value = FormatNumber(DiscPercent.ToString.Trim, 2, , , TriState.False)
                ' The scheme discount is kept here so that UserWiseDiscountChecking applies the
                ' user's limit only when the entry row's discount percentage exceeds it.
                CType(item.FindControl("hidFootSchemeDiscper"), HtmlInputHidden).Value = FormatNumber(Val(SchemeDiscPer), 2, , , TriState.False)
                CType(item.FindControl("hidFootDiscAmount"), HtmlInputHidden).Value = FormatNumber(Discamt, decimalCount, , , TriState.False)
                CType(item.FindControl("hidDiscAmount"), HtmlInputHidden).Value = FormatNumber(Discamt, decimalCount, , , TriState.False)
                CType(item.FindControl("txtDiscAmount"), HtmlInputText).Value = FormatNumber(Discamt, decimalCount, , , TriState.False)
                CType(item.FindControl("txtDiscAmount"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(Discamt, decimalCount, , , TriState.False)
                CType(item.FindControl("hidFootNetAmount"), HtmlInputHidden).Value = FormatNumber(ItemInsured, decimalCount, , , TriState.False)
                CType(item.FindControl("hidNetAmount"), HtmlInputHidden).Value = FormatNumber(ItemInsured, decimalCount, , , TriState.False)
                CType(item.FindControl("txtNetAmount"), HtmlInputText).Value = FormatNumber(ItemInsured, decimalCount, , , TriState.False)
                CType(item.FindControl("hidDeductPerc"), HtmlInputHidden).Value = FormatNumber(dedtper, 2, , , TriState.False)
                CType(item.FindControl("hidFootDeductPerc"), HtmlInputHidden).Value = FormatNumber(dedtper, 2, , , TriState.False)
                CType(item.FindControl("txtDeductPerc"), HtmlInputText).Value = FormatNumber(dedtper, 2, , , TriState.False)
                CType(item.FindControl("txtDeductPerc"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(dedtper, 2, , , TriState.False)
                CType(item.FindControl("txtDeduct"), HtmlInputText).Value = FormatNumber(DedctAmt, decimalCount, , , TriState.False)
                CType(item.FindControl("txtDeduct"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(DedctAmt, decimalCount, , , TriState.False)
                CType(item.FindControl("hidDeduct"), HtmlInputHidden).Value = FormatNumber(DedctAmt, decimalCount, , , TriState.False)
                CType(item.FindControl("hidFootDeduct"), HtmlInputHidden).Value = FormatNumber(DedctAmt, decimalCount, , , TriState.False)
                CType(item.FindControl("txtCoPaymentPerc"), HtmlInputText).Value = FormatNumber(CoPayper, 2, , , TriState.False)
                CType(item.FindControl("txtCoPaymentPerc"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(CoPayper, 2, , , TriState.False)
                CType(item.FindControl("hidFootCoPaymentPerc"), HtmlInputHidden).Value = FormatNumber(CoPayper, 2, , , TriState.False)
                CType(item.FindControl("hidCoPaymentPerc"), HtmlInputHidden).Value = FormatNumber(CoPayper, 2, , , TriState.False)
                CType(item.FindControl("hidCopaymentAmount"), HtmlInputHidden).Value = FormatNumber(CoPayAmount, decimalCount, , , TriState.False)
                CType(item.FindControl("hidFootCopaymentAmount"), HtmlInputHidden).Value = FormatNumber(CoPayAmount, decimalCount, , , TriState.False)
                CType(item.FindControl("txtCopaymentAmount"), HtmlInputText).Value = FormatNumber(CoPayAmount, decimalCount, , , TriState.False)
                CType(item.FindControl("txtCopaymentAmount"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(CoPayAmount, decimalCount, , , TriState.False)
                ' Discount authority and category are shown only when there is a discount, and
                ' hidacceptAthority "Y" marks both boxes mandatory. Without a discount they are
                ' cleared together with every hidden copy.
                If Discamt > 0 Then
                    CType(item.FindControl("txtDiscAuthority"), HtmlInputText).Value = DiscAuth.Trim
                    CType(item.FindControl("hidtxtFootDiscAuthority"), HtmlInputHidden).Value = DiscAuthority.Trim
                    CType(item.FindControl("hidFootDiscAuthority"), HtmlInputHidden).Value = DiscAuthority.Trim
                    CType(item.FindControl("hidDiscAuthorityCode"), HtmlInputHidden).Value = DiscAuthority.Trim
                    CType(item.FindControl("hidFootDiscAuthorityCode"), HtmlInputHidden).Value = DiscAuthority.Trim

                    CType(item.FindControl("txtDiscountCategory"), HtmlInputText).Value = DiscCtegory.Trim
                    CType(item.FindControl("hidtxtFoocrmtDiscountCategory"), HtmlInputHidden).Value = DiscCatCode.Trim
                    CType(item.FindControl("hidFootDiscountCategoryCode"), HtmlInputHidden).Value = DiscCatCode.Trim
                    CType(item.FindControl("hidDiscountCategoryCode"), HtmlInputHidden).Value = DiscCatCode.Trim
                    If hidacceptAthority.Value = "Y" Then
                        CType(item.FindControl("txtDiscAuthority"), HtmlInputText).Attributes.Add("class", "Mandatory")
                    Else
                        CType(item.FindControl("txtDiscAuthority"), HtmlInputText).Attributes.Add("class", "")
                    End If
                    If hidacceptAthority.Value = "Y" Then
                        CType(item.FindControl("txtDiscountCategory"), HtmlInputText).Attributes.Add("class", "Mandatory")
                    Else
                        CType(item.FindControl("txtDiscountCategory"), HtmlInputText).Attributes.Add("class", "")
                    End If

                Else
                    CType(item.FindControl("txtDiscAuthority"), HtmlInputText).Value = ""
                    CType(item.FindControl("hidtxtFootDiscAuthority"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("hidFootDiscAuthority"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("hidDiscAuthorityCode"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("hidFootDiscAuthorityCode"), HtmlInputHidden).Value = ""

                    CType(item.FindControl("txtDiscountCategory"), HtmlInputText).Value = ""
                    CType(item.FindControl("hidtxtFoocrmtDiscountCategory"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("hidFootDiscountCategoryCode"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("hidDiscountCategoryCode"), HtmlInputHidden).Value = ""

                    CType(item.FindControl("txtDiscAuthority"), HtmlInputText).Attributes.Add("class", "")
                    CType(item.FindControl("txtDiscountCategory"), HtmlInputText).Attributes.Add("class", "")
                End If
                CType(item.FindControl("hidFootExcludeProc"), HtmlInputHidden).Value = ExcludeProc
                ' The tax and cess boxes are written only when hidMhcGst is not "N".
                If hidMhcGst.Value <> "N" Then
                    CType(item.FindControl("txtTaxAmt"), HtmlInputText).Value = FormatNumber(TaxAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootTaxCh"), HtmlInputHidden).Value = FormatNumber(TaxCh, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootTaxCr"), HtmlInputHidden).Value = FormatNumber(TaxCr, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootTaxSgstCh"), HtmlInputHidden).Value = FormatNumber(TaxSgstCh, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootTaxSgstCr"), HtmlInputHidden).Value = FormatNumber(TaxSgstCr, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootTaxCgstCh"), HtmlInputHidden).Value = FormatNumber(TaxCgstCh, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootTaxCgstCr"), HtmlInputHidden).Value = FormatNumber(TaxCgstCr, decimalCount, , , TriState.False)
                    CType(item.FindControl("txtCessAmt"), HtmlInputText).Value = FormatNumber(CessAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootCessAmt"), HtmlInputHidden).Value = FormatNumber(CessAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootCessCh"), HtmlInputHidden).Value = FormatNumber(TaxChCess, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidFootCessCr"), HtmlInputHidden).Value = FormatNumber(TaxCrCess, decimalCount, , , TriState.False)
                End If

                ' Focus returns to the entry row's units box.
                CType(item.FindControl("txtUnits"), HtmlInputText).Focus()
                ''Changed for Assign Requssition Code............!
                If (SchemeStatus = "Y" Or Insur = "Y") And hfSchemeCode.Value <> "" Then
                    ' An insured line on a scheme bill unlocks the entry row's insurance inputs
                    ' (class InsFoottxt) through a client script.
                    _genfun.RunScript(Me, "$('input.InsFoottxt').removeAttr('disabled');", True)
                    ' When approval is required, the entry row takes the InsuredApp class. On any
                    ' bill other than "M", the approval box is also opened and marked mandatory.
                    If hfapprovalreqd.Value = "Y" Then

                        DirectCast(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).FindControl("trFooter"), HtmlTableRow).Attributes.Add("class", "InsuredApp")
                        If ddlBill.SelectedValue <> "M" Then
                            CType(item.FindControl("txtApproval"), HtmlInputText).Attributes.Remove("disabled")
                            CType(item.FindControl("txtApproval"), HtmlInputText).Attributes.Add("class", "Mandatory")

                            CType(item.FindControl("hidFootApprvlrqd"), HtmlInputHidden).Value = "Y"
                            CType(item.FindControl("hidFootApprvlCode"), HtmlInputHidden).Value = "" ''Added blank instead of text box value
                        End If

                    Else
                        DirectCast(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).FindControl("trFooter"), HtmlTableRow).Attributes.Add("class", "InsuredNonApp")
                        CType(item.FindControl("txtApproval"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        CType(item.FindControl("txtApproval"), HtmlInputText).Attributes.Add("class", "")
                        CType(item.FindControl("hidFootApprvlrqd"), HtmlInputHidden).Value = "N"
                        CType(item.FindControl("hidFootApprvlCode"), HtmlInputHidden).Value = ""
                    End If
                Else
                    ' A line that is not insured, or a bill without a scheme, resets the entry row
                    ' to Normal. It locks the approval box and, through scripts, the insurance
                    ' inputs and the package checkbox.
                    DirectCast(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).FindControl("trFooter"), HtmlTableRow).Attributes.Add("class", "Normal")
                    CType(item.FindControl("txtApproval"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("txtApproval"), HtmlInputText).Attributes.Add("class", "")
                    CType(item.FindControl("hidFootApprvlrqd"), HtmlInputHidden).Value = "N"
                    CType(item.FindControl("hidFootApprvlCode"), HtmlInputHidden).Value = ""
                    _genfun.RunScript(Me, "$('input.InsFoottxt').attr('disabled','disabled');", True)
                    _genfun.RunScript(Me, "$('#RptProcedReq_chkpk').attr('disabled','disabled');", True)

                End If
                ' A procedure-master line locks the category and procedure pickers on the client.
                If CType(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).FindControl("hidFootPromastSlno"), HtmlInputHidden).Value <> "" Then
                    _genfun.RunScript(Me, "$('#RptProcedReq_TxtCategoryList').prop('disabled',true);", True)
                    _genfun.RunScript(Me, "$('#RptProcedReq_TxtProcedurelist').prop('disabled',true);", True)
                End If
                ' The add button is enabled once the entry row has been priced.
                CType(RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).FindControl("imgAdd"), ImageButton).Enabled = True

            Else
                ' For a row the same values go to the row's boxes and hidden copies.
                ' CalculateSummaryAmount later totals the hidNtAmt, hiddiscamt, hidDduct,
                ' hidCoPAmt and tax fields written here.
                Dim item As RepeaterItem = RptProcedReq.Items(itemval)
                CType(item.FindControl("lblRate"), HtmlInputText).Value = FormatNumber(Val(rate), decimalCount, , , TriState.False).Replace(",", "")
                CType(item.FindControl("lblRate"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(Val(rate), decimalCount, , , TriState.False).Replace(",", "")
                CType(item.FindControl("lblunits"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(Val(units), 3, , , TriState.False).Replace(",", "")

                CType(item.FindControl("hidrte"), HtmlInputHidden).Value = FormatNumber(Val(rate), decimalCount, , , TriState.False).Replace(",", "")


                If (rate = 0) Or (Val(CType(item.FindControl("hidOrgrate"), HtmlInputHidden).Value) = 0) Then
                    CType(item.FindControl("lblRate"), HtmlInputText).Attributes.Remove("disabled")
                Else


                    If hidrateedit.Value = "N" Then
                        If hidrateeditrights.Value = "yes" And CType(item.FindControl("hidRateEdit"), HtmlInputHidden).Value = "Y" Then

                            CType(item.FindControl("lblRate"), HtmlInputText).Attributes.Remove("disabled")
                        Else

                            CType(item.FindControl("lblRate"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        End If
                    Else

                        CType(item.FindControl("lblRate"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    End If

                End If


                CType(item.FindControl("lblDiscPercentage"), HtmlInputText).Value = FormatNumber(DiscPercent, 2, , , TriState.False)
                CType(item.FindControl("lblDiscPercentage"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(DiscPercent, 2, , , TriState.False)
                ' Only a procedure-master line has its scheme discount set to the discount just
                ' worked out. UserWiseDiscountChecking therefore never finds that line's discount
                ' above its scheme's.
                If CType(item.FindControl("hidProMastSlNo"), HtmlInputHidden).Value <> "" Then
                    CType(item.FindControl("hidSchemeDiscper"), HtmlInputHidden).Value = FormatNumber(DiscPercent, 2, , , TriState.False)
                End If
                CType(item.FindControl("hiddiscprc"), HtmlInputHidden).Value = FormatNumber(DiscPercent, 2, , , TriState.False)
                CType(item.FindControl("hiddiscamt"), HtmlInputHidden).Value = FormatNumber(Discamt, decimalCount, , , TriState.False)
                CType(item.FindControl("lbldiscamt"), HtmlInputText).Value = FormatNumber(Discamt, decimalCount, , , TriState.False)
                CType(item.FindControl("lbldiscamt"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(Discamt, decimalCount, , , TriState.False)
                CType(item.FindControl("hidNtAmt"), HtmlInputHidden).Value = FormatNumber(ItemInsured, decimalCount, , , TriState.False)
                CType(item.FindControl("lblnetItem"), Label).Text = FormatNumber(ItemInsured, decimalCount, , , TriState.False)

                ' A rejected line shows zero deduction and co-payment, whatever was worked out.
                ' Its net amount, written above, is left as it is.
                If CType(item.FindControl("hfRejectedStatus"), HtmlInputHidden).Value = "Y" Then
                    CType(item.FindControl("lblDeduct"), HtmlInputText).Value = FormatNumber(0, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidDduct"), HtmlInputHidden).Value = FormatNumber(0, decimalCount, , , TriState.False)
                    CType(item.FindControl("lblcopayamt"), HtmlInputText).Value = FormatNumber(0, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidCoPAmt"), HtmlInputHidden).Value = FormatNumber(0, decimalCount, , , TriState.False)
                    CType(item.FindControl("lblCopayperc"), HtmlInputText).Value = FormatNumber(0, 2, , , TriState.False)
                    CType(item.FindControl("hidCo"), HtmlInputHidden).Value = FormatNumber(0, decimalCount, , , TriState.False)
                    CType(item.FindControl("lbldedperc"), HtmlInputText).Value = FormatNumber(0, 2, , , TriState.False)
                    CType(item.FindControl("hiddedper"), HtmlInputHidden).Value = FormatNumber(0, 2, , , TriState.False)
                    CType(item.FindControl("lblDeduct"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(0, decimalCount, , , TriState.False)
                    CType(item.FindControl("lbldedperc"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(0, 2, , , TriState.False)
                    CType(item.FindControl("lblcopayamt"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(0, decimalCount, , , TriState.False)
                    CType(item.FindControl("lblCopayperc"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(0, 2, , , TriState.False)

                Else
                    CType(item.FindControl("lblDeduct"), HtmlInputText).Value = FormatNumber(DedctAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("lblDeduct"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(DedctAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidDduct"), HtmlInputHidden).Value = FormatNumber(DedctAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("lblcopayamt"), HtmlInputText).Value = FormatNumber(CoPayAmount, decimalCount, , , TriState.False)
                    CType(item.FindControl("lblcopayamt"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(CoPayAmount, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidCoPAmt"), HtmlInputHidden).Value = FormatNumber(CoPayAmount, decimalCount, , , TriState.False)
                    CType(item.FindControl("lblCopayperc"), HtmlInputText).Value = FormatNumber(CoPayper, 2, , , TriState.False)
                    CType(item.FindControl("lblCopayperc"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(CoPayper, 2, , , TriState.False)
                    CType(item.FindControl("hidCo"), HtmlInputHidden).Value = FormatNumber(CoPayper, decimalCount, , , TriState.False)
                    CType(item.FindControl("lbldedperc"), HtmlInputText).Value = FormatNumber(dedtper, 2, , , TriState.False)
                    CType(item.FindControl("lbldedperc"), HtmlInputText).Attributes("data-prevvalue") = FormatNumber(dedtper, 2, , , TriState.False)
                    CType(item.FindControl("hiddedper"), HtmlInputHidden).Value = FormatNumber(dedtper, 2, , , TriState.False)
                End If


                CType(item.FindControl("hidExcludeProc"), HtmlInputHidden).Value = ExcludeProc
                ' hidInsur follows Insur, and SchemeStatus is reset to match it. The row styling
                ' below therefore reflects this line's insured status rather than the scheme
                ' lookup.
                If Insur = "Y" Then
                    CType(item.FindControl("hidInsur"), HtmlInputHidden).Value = "Y"
                    SchemeStatus = "Y"
                Else
                    CType(item.FindControl("hidInsur"), HtmlInputHidden).Value = "N"
                    SchemeStatus = "N"
                End If
                If hidMhcGst.Value <> "N" Then
                    CType(item.FindControl("lblTaxAmt"), Label).Text = FormatNumber(TaxAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidtaxamt"), HtmlInputHidden).Value = FormatNumber(TaxAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidChTax"), HtmlInputHidden).Value = FormatNumber(TaxCh, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidCrTax"), HtmlInputHidden).Value = FormatNumber(TaxCr, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidSgstCh"), HtmlInputHidden).Value = FormatNumber(TaxSgstCh, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidSgstCr"), HtmlInputHidden).Value = FormatNumber(TaxSgstCr, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidCgstCh"), HtmlInputHidden).Value = FormatNumber(TaxCgstCh, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidCgstCr"), HtmlInputHidden).Value = FormatNumber(TaxCgstCr, decimalCount, , , TriState.False)
                    CType(item.FindControl("lblCessAmt"), Label).Text = FormatNumber(CessAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidCessAmt"), HtmlInputHidden).Value = FormatNumber(CessAmt, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidChCess"), HtmlInputHidden).Value = FormatNumber(TaxChCess, decimalCount, , , TriState.False)
                    CType(item.FindControl("hidCrCess"), HtmlInputHidden).Value = FormatNumber(TaxCrCess, decimalCount, , , TriState.False)
                End If

                ' As for the entry row, discount authority and category are shown only when there
                ' is a discount. They are mandatory under hidacceptAthority "Y" and cleared
                ' otherwise.
                If Val(Discamt) > 0 Then
                    CType(item.FindControl("lblDiscAthority"), HtmlInputText).Value = DiscAuth
                    CType(item.FindControl("lblDiscCategory"), HtmlInputText).Value = DiscCtegory
                    CType(item.FindControl("hidDcAuthCode"), HtmlInputHidden).Value = DiscAuthority
                    CType(item.FindControl("hidDiscCtegoryCode"), HtmlInputHidden).Value = DiscCatCode
                    CType(item.FindControl("hidDcAuth"), HtmlInputHidden).Value = DiscAuth
                    CType(item.FindControl("hidDiscCtegory"), HtmlInputHidden).Value = DiscCtegory
                    If hidacceptAthority.Value = "Y" Then
                        CType(item.FindControl("lblDiscAthority"), HtmlInputText).Attributes.Add("class", "Mandatory")
                    Else
                        CType(item.FindControl("lblDiscAthority"), HtmlInputText).Attributes.Add("class", "")
                    End If
                    If hidacceptAthority.Value = "Y" Then
                        CType(item.FindControl("lblDiscCategory"), HtmlInputText).Attributes.Add("class", "Mandatory")
                    Else
                        CType(item.FindControl("lblDiscCategory"), HtmlInputText).Attributes.Add("class", "")
                    End If
                Else
                    CType(item.FindControl("lblDiscAthority"), HtmlInputText).Value = ""
                    CType(item.FindControl("lblDiscCategory"), HtmlInputText).Value = ""
                    CType(item.FindControl("hidDcAuthCode"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("hidDiscCtegoryCode"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("hidDcAuth"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("hidDiscCtegory"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("lblDiscAthority"), HtmlInputText).Attributes.Add("class", "")
                    CType(item.FindControl("lblDiscCategory"), HtmlInputText).Attributes.Add("class", "")
                End If
                ' A rejected line is styled InsuredReject, and its approval, deduction, co-payment
                ' and insured boxes are locked.
                If CType(item.FindControl("hfRejectedStatus"), HtmlInputHidden).Value = "Y" Then
                    CType(item.FindControl("rwSeleceted"), HtmlTableRow).Attributes.Add("class", "InsuredReject")
                    CType(item.FindControl("lblApprovalCode"), TextBox).Enabled = False
                    CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Add("class", "")
                    CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblCopayperc"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lbldedperc"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblDeduct"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblcopayamt"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Attributes.Add("disabled", "true")
                ElseIf SchemeStatus = "Y" And hfSchemeCode.Value <> "" And (ddlBill.SelectedValue = "O" Or ddlBill.SelectedValue = "I" Or ddlBill.SelectedValue = "R" Or ddlBill.SelectedValue = "C") Then
                    If CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked = True Then
                        If hfapprovalreqd.Value = "Y" Then
                            CType(item.FindControl("hfProcApprovalreqd"), HtmlInputHidden).Value = "Y"
                            CType(item.FindControl("rwSeleceted"), HtmlTableRow).Attributes.Add("class", "InsuredApp")
                            CType(item.FindControl("lblApprovalCode"), TextBox).Enabled = True
                            CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Add("class", "Mandatory")
                            CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Remove("disabled")
                        Else
                            CType(item.FindControl("hfProcApprovalreqd"), HtmlInputHidden).Value = "N"
                            CType(item.FindControl("rwSeleceted"), HtmlTableRow).Attributes.Add("class", "InsuredNonApp")
                            CType(item.FindControl("lblApprovalCode"), TextBox).Enabled = False
                            CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Add("class", "")
                            CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Add("disabled", "disabled")
                        End If
                    Else
                        CType(item.FindControl("hfProcApprovalreqd"), HtmlInputHidden).Value = "N"
                        CType(item.FindControl("rwSeleceted"), HtmlTableRow).Attributes.Add("class", "Normal")
                        CType(item.FindControl("lblApprovalCode"), TextBox).Enabled = False
                        CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Add("class", "")
                        CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Add("disabled", "disabled")
                    End If
                    CType(item.FindControl("lbldedperc"), HtmlInputText).Attributes.Remove("readonly")
                    CType(item.FindControl("lblDeduct"), HtmlInputText).Attributes.Remove("readonly")
                    CType(item.FindControl("lblCopayperc"), HtmlInputText).Attributes.Remove("readonly")
                    CType(item.FindControl("lblcopayamt"), HtmlInputText).Attributes.Remove("readonly")
                Else
                    ' Every other line is Normal. It loses any approval code, and its deduction
                    ' and co-payment boxes are made read-only.
                    CType(item.FindControl("rwSeleceted"), HtmlTableRow).Attributes.Add("class", "Normal")

                    CType(item.FindControl("hfProcApprovalreqd"), HtmlInputHidden).Value = "N"
                    CType(item.FindControl("lblApprovalCode"), TextBox).Text = ""
                    CType(item.FindControl("hidApprvlCode"), HtmlInputHidden).Value = ""
                    CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblApprovalCode"), TextBox).Attributes.Remove("class")
                    CType(item.FindControl("lbldedperc"), HtmlInputText).Attributes.Add("readonly", "readonly")
                    CType(item.FindControl("lblDeduct"), HtmlInputText).Attributes.Add("readonly", "readonly")
                    CType(item.FindControl("lblCopayperc"), HtmlInputText).Attributes.Add("readonly", "readonly")
                    CType(item.FindControl("lblcopayamt"), HtmlInputText).Attributes.Add("readonly", "readonly")
                End If

                ' A package line on a "P" call has all its entry boxes and its insured checkbox
                ' locked, matching the zeroed figures above.
                If sFrom = "P" And CType(item.FindControl("hidPrPkcode"), HtmlInputHidden).Value.Trim <> "" Then
                    CType(item.FindControl("lblunits"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblRate"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblDiscPercentage"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lbldedperc"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblCopayperc"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lbldiscamt"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblDeduct"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("lblcopayamt"), HtmlInputText).Attributes.Add("disabled", "disabled")
                    CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Attributes.Add("disabled", "true")
                End If

            End If

            ' A procedure-master line shows chkClsReq when hdbmcslno is blank.
            If procMasSlno <> "" And hdbmcslno.Value = "" Then
                chkClsReq.Visible = True
                _genfun.RunScript(Me, "$('#lblForClsReq').show();", True)
            End If
            ' Only a row changes the totals. The entry row is not part of RptProcedReq.Items, and
            ' Items is all that CalculateSummaryAmount walks.
            If footer = False Then
                ''Calculatio added for SUMMARY amount calculation'
                CalculateSummaryAmount()
            End If
            ' After a reprice, a client script moves focus to the control whose id is held in
            ' hidCtrl.
            If sFrom = "R" Then
                RunScript("FocusChange($('#' + $('#hidCtrl').val()));", False)

            End If

        Catch ex As Exception
            ' The error is logged with the method name, message and request URL, and it is not
            ' rethrown.
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    ''' <summary>
    ''' Totals the lines that are not removed into the summary. Gross is net plus discount. On a
    ''' bill with insurance or a scheme the insured lines' net less deduction and co-payment is the
    ''' credit part (none on a cash bill, which the patient pays whole) and the other lines are the
    ''' non-insured part; a credit or complimentary bill without insurance is credit whole. The
    ''' patient pays the rest with the tax and cess charged to the patient (hidChTax, hidChCess);
    ''' the credit part takes the remaining tax and cess. The final amount is net plus tax plus
    ''' cess, and the advance adjusted (hidadvance) comes off what the patient still has to pay.
    ''' </summary>
    Public Sub CalculateSummaryAmount()
        Try
            ' All totals start at zero, and only lines not marked removed add to them.
            Dim gross, discount, net, deduct, copay, nonInsured, credit, tax, cess, chTax, chCess As Decimal
            ' This is the same test CheckInsurance uses to choose its insurance branch: an
            ' insurance serial or a scheme code.
            Dim insuredBill As Boolean = hfinsslno.Value <> "" Or hfSchemeCode.Value <> ""
            ' amount reads a line's hidden field as a number with commas removed; Val turns an
            ' empty or non-numeric value into 0.
            Dim amount = Function(item As RepeaterItem, id As String) CDec(Val(CType(item.FindControl(id), HtmlInputHidden).Value.Replace(",", "")))
            ' fmt writes decimalCount places without digit grouping, as CheckInsurance does.
            Dim fmt = Function(value As Decimal) FormatNumber(value, decimalCount, , , TriState.False)
            For Each item As RepeaterItem In RptProcedReq.Items
                ' A line deleted by btDeleteBillDetl_ServerClick has hidRemovd "1" and is skipped.
                If amount(item, "hidRemovd") <> 1 Then
                    Dim lineNet As Decimal = amount(item, "hidNtAmt")
                    ' Gross is rebuilt from the line's net and discount, because CheckInsurance
                    ' writes the net as gross less discount: 450 + 50 gives 500.
                    gross += lineNet + amount(item, "hiddiscamt")
                    discount += amount(item, "hiddiscamt")
                    net += lineNet
                    ' An insured line on an insurance or scheme bill contributes its deduction and
                    ' co-payment. Its credit part is the net less both, e.g. 450 − 90 − 36 gives
                    ' 324, with no credit part on a "C" bill.
                    If insuredBill And CType(item.FindControl("chkInsured"), HtmlInputCheckBox).Checked Then
                        deduct += amount(item, "hidDduct")
                        copay += amount(item, "hidCoPAmt")
                        If ddlBill.SelectedValue <> "C" Then credit += lineNet - amount(item, "hidDduct") - amount(item, "hidCoPAmt")
                    Else
                        ' On an insurance or scheme bill, an unchecked line counts as non-insured.
                        ' On any other bill, only types "R" and "M" put the whole net on credit.
                        If insuredBill Then nonInsured += lineNet
                        If Not insuredBill And (ddlBill.SelectedValue = "R" Or ddlBill.SelectedValue = "M") Then credit += lineNet
                    End If
                    ' The tax and cess totals take every line, insured or not. The Ch fields hold
                    ' the patient's share as written by CheckInsurance.
                    tax += amount(item, "hidtaxamt")
                    cess += amount(item, "hidCessAmt")
                    chTax += amount(item, "hidChTax")
                    chCess += amount(item, "hidChCess")
                End If
            Next
            ' The patient pays the net not covered by credit, plus the patient's tax and cess.
            ' Example: net 450, credit 324 and patient tax 15.28 give 141.28.
            Dim patientPay As Decimal = net - credit + chTax + chCess
            Dim advance As Decimal = Val(hidadvance.Value)
            lblGross.InnerText = fmt(gross)
            lblDiscount.InnerText = fmt(discount)
            lblNet.InnerText = fmt(net)
            lblNetAmt.InnerText = fmt(net)
            hdnNetAmount.Value = fmt(net)
            lblDuduct.InnerText = fmt(deduct)
            lblCoPayment.InnerText = fmt(copay)
            lblNonInsured.InnerText = fmt(nonInsured)
            ' The credit amount adds the tax and cess not charged to the patient: 324 + (54.58 −
            ' 15.28) gives 363.30. Together with the patient's 141.28, this makes the final
            ' 504.58.
            lblCreditAmount.InnerText = fmt(credit + tax - chTax + cess - chCess)
            lblCreditAmt.InnerText = lblCreditAmount.InnerText
            lblTax.InnerText = fmt(tax)
            lblCess.InnerText = fmt(cess)
            lblTaxAmt.InnerText = fmt(tax + cess)
            ' The final amount is net plus tax plus cess, e.g. 450 + 54.58 gives 504.58.
            lblFinalAmount.InnerText = fmt(net + tax + cess)
            lblFinalAmt.InnerText = lblFinalAmount.InnerText
            lblPatientPay.InnerText = fmt(patientPay)
            lblPatientPayable.InnerText = lblPatientPay.InnerText
            hdPatientPayable.Value = lblPatientPay.InnerText
            lblAdvance.InnerText = fmt(advance)
            ' The advance reduces what is left to pay, but never below zero: 141.28 with an
            ' advance of 200 gives 0.00. The patient-pay labels above keep the amount before the
            ' advance.
            hffinalptpayable.Value = fmt(Math.Max(patientPay - advance, 0))
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' A discount beyond what the scheme gives is the user's own, and may not exceed the limit of
    ''' the user's discount authority. Every line that is not removed and the entry row are checked;
    ''' a discount over the limit is refused with a warning and False.
    ''' </summary>
    Public Function UserWiseDiscountChecking() As Boolean
        Try
            ' The limit is the session user's. A missing session value or a failing lookup ends in
            ' the Catch, which returns False and so stops CheckInsurance just as a refusal would.
            Dim maxPer As Decimal = _billingBLL.GetUserDiscountLimit(Session("UserCode").ToString)
            Dim discPer As Decimal = 0
            For Each item As RepeaterItem In RptProcedReq.Items
                ' Only a line whose shown discount percentage is above its scheme discount counts.
                ' Its whole percentage is compared, not the excess, and the largest such
                ' percentage is kept. Example: scheme 10, shown 15 and limit 12 lead to a refusal.
                If Val(CType(item.FindControl("hidRemovd"), HtmlInputHidden).Value) <> 1 And Val(CType(item.FindControl("lblDiscPercentage"), HtmlInputText).Value) > Val(CType(item.FindControl("hidSchemeDiscper"), HtmlInputHidden).Value) Then
                    discPer = Math.Max(discPer, Val(CType(item.FindControl("lblDiscPercentage"), HtmlInputText).Value))
                End If
            Next
            ' The entry row is always checked, whether or not it holds a line.
            Dim footer As Control = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
            If Val(CType(footer.FindControl("txtDiscPercentage"), HtmlInputText).Value) > Val(CType(footer.FindControl("hidFootSchemeDiscper"), HtmlInputHidden).Value) Then
                discPer = Math.Max(discPer, Val(CType(footer.FindControl("txtDiscPercentage"), HtmlInputText).Value))
            End If
            ' A discount equal to the limit is allowed.
            If discPer > maxPer Then
                _genfun.RunScript(Me, "ShowError('Warning','A discount above " & FormatNumber(maxPer, 2, , , TriState.False) & "% is not allowed for this user');", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets a bound line's controls from its row beyond what the template binds (units, rate,
    ''' insured and package boxes): the rate box opens for a zero rate, or under the rate-edit
    ''' parameter N for a user with the rate-edit right on a procedure whose rate may be edited, as
    ''' CheckInsurance opens it; a removed line is hidden; the row shows a rejected, insured or
    ''' approval-required line, and the approval code is open and mandatory only where approval is
    ''' required.
    ''' </summary>
    Protected Sub RptProcedReq_ItemDataBound(ByVal sender As Object, ByVal e As RepeaterItemEventArgs) Handles RptProcedReq.ItemDataBound
        Try
            ' Header, footer and separator items have no data row and are left to their templates.
            If e.Item.ItemType <> ListItemType.Item And e.Item.ItemType <> ListItemType.AlternatingItem Then Exit Sub
            Dim line As DataRowView = CType(e.Item.DataItem, DataRowView)
            Dim row As HtmlTableRow = CType(e.Item.FindControl("rwSeleceted"), HtmlTableRow)
            Dim approval As TextBox = CType(e.Item.FindControl("lblApprovalCode"), TextBox)
            ' Appending "" turns DBNull into an empty string, which Val reads as 0, so a missing
            ' rate or original rate also opens the box.
            If Val(line("Rate") & "") = 0 Or Val(line("Orgrate") & "") = 0 Or (hidrateedit.Value = "N" And hidrateeditrights.Value = "yes" And line("RateEdit") & "" = "Y") Then
                CType(e.Item.FindControl("lblRate"), HtmlInputText).Attributes.Remove("disabled")
            Else
                CType(e.Item.FindControl("lblRate"), HtmlInputText).Attributes.Add("disabled", "disabled")
            End If
            ' A removed line is still bound and stays in Items; it is only hidden.
            If Val(line("Removed") & "") = 1 Then row.Style("display") = "none"
            ' Rejection takes precedence over approval, and approval takes precedence over plain
            ' insured status.
            If line("PAC_REJECT") & "" = "Y" Then
                row.Attributes("class") = "InsuredReject"
            ElseIf line("approvalreqd") & "" = "Y" Then
                row.Attributes("class") = "InsuredApp"
            Else
                row.Attributes("class") = IIf(line("Insured") & "" = "Y", "InsuredNonApp", "Normal")
            End If
            ' The approval box is mandatory only for a line that needs approval and is not
            ' rejected; every other line has it disabled.
            If line("approvalreqd") & "" = "Y" And line("PAC_REJECT") & "" <> "Y" Then
                approval.Attributes.Add("class", "Mandatory")
            Else
                approval.Attributes.Add("disabled", "disabled")
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Line hfindex after its units, rate or discount changed: the rate and discount percentage
    ''' typed in the line's boxes become the ones CheckInsurance prices it from (hidrte,
    ''' hiddiscprc), and CheckInsurance "R" prices the line again and totals the bill.
    ''' </summary>
    Protected Sub btAmount_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btAmount.ServerClick
        Try
            ' hfindex is one-based; an index outside Items throws and is logged.
            Dim item As RepeaterItem = RptProcedReq.Items(Val(hfindex.Value) - 1)
            ' CheckInsurance "R" prices a row from hidrte and hiddiscprc, not from the boxes
            ' (except lblRate when hidFrom is "R"). The typed values must therefore be copied here
            ' first.
            CType(item.FindControl("hidrte"), HtmlInputHidden).Value = CType(item.FindControl("lblRate"), HtmlInputText).Value
            CType(item.FindControl("hiddiscprc"), HtmlInputHidden).Value = CType(item.FindControl("lblDiscPercentage"), HtmlInputText).Value
            ' "R" is not one of the explicit row codes, so CheckInsurance finds this line through
            ' hfindex.
            CheckInsurance("R")
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the insurance of line hfindex again (CheckInsurance "C"): the scheme decides whether
    ''' the line is insured, at the line's own rate and discount, and the totals follow.
    ''' </summary>
    Protected Sub btCheckInsurance_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btCheckInsurance.ServerClick
        Try
            ' Like "R", "C" finds its line through hfindex. It keeps the line's own rate and
            ' discount but lets the scheme reset its insured status.
            CheckInsurance("C")
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Removes line hfindex: it is marked removed (hidRemovd 1), which every total and check
    ''' skips, and hidden; the totals are worked out again.
    ''' </summary>
    Protected Sub btDeleteBillDetl_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btDeleteBillDetl.ServerClick
        Try
            Dim item As RepeaterItem = RptProcedReq.Items(Val(hfindex.Value) - 1)
            ' Only the flag and the visibility change. The line's amounts stay in its fields, but
            ' every total and the discount check skip it.
            CType(item.FindControl("hidRemovd"), HtmlInputHidden).Value = "1"
            CType(item.FindControl("rwSeleceted"), HtmlTableRow).Style("display") = "none"
            CalculateSummaryAmount()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears every bill line (FillRepeater leaves only the entry row) and totals the empty bill.
    ''' </summary>
    Protected Sub btClearGrid_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btClearGrid.ServerClick
        Try
            FillRepeater("")
            CalculateSummaryAmount()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
