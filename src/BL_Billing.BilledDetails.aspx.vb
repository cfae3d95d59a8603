Partial Public Class BL_Billing
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Reloads saved bill bmcslno. Builds the line-item table for RptProcedReq and fills patient,
    ''' bill, tax and payment fields from the first row. Then locks controls according to package,
    ''' consolidation, discharge, cancellation, claim and back-day rules. The query yields one row
    ''' per line item, and all header fields are read from Rows(0).
    ''' </summary>
    Private Sub LoadBilledDeatils(ByVal bmcslno As String, Optional ByVal id As String = "")

        ' Every step of the load, including the repeater bind and the lock rules, sits in this one
        ' Try. A column missing from the query result throws at its first read, so every field and
        ' lock rule after that point is left as it was.
        Try

            Dim dtbilleddetails As DataTable
            Dim blBilling As New Cylaza.Mediware.CAS.Domain.BillingBLL
            Dim finalTable As New DataTable
            Dim dr As DataRow
            ' Copay and Decuct are running totals of the raw CoPayAmt and Deduct columns over all
            ' line items. They are written only to lblCoPayment and lblDuduct after the loop. For
            ' example, rows with CoPayAmt 50 and 25.5 give 75.5, shown as 75.50 when decimalCount
            ' is 2.
            Dim Copay As Decimal = 0
            Dim Decuct As Decimal
            Dim strpk As String
            ' Starts False and becomes True as soon as any line item has a non-empty opc_slno.
            ' After the loop it decides the package lock, the consolidated lock and which repeater
            ' rows stay editable.
            Dim consolidated As Boolean = False
            ' Holds the insurer category's exclude-limit value for the row being built. It is
            ' copied into each row's CreditExcludeProc and is "N" whenever no category lookup
            ' applies.
            Dim excludecreditprocedure As String = "N"
            Dim pat_claim As String

            ' Each column is added by name only, so each holds a String. Numbers put into it
            ' later, such as Sgstper or ReqQty, are stored as their text form. Writing to a column
            ' name that is not added here throws and ends the load in the Catch.
            finalTable.Columns.Add("DataSlno")
            finalTable.Columns.Add("Slno")
            finalTable.Columns.Add("Category")
            finalTable.Columns.Add("CategoryCode")
            finalTable.Columns.Add("Procedure")
            finalTable.Columns.Add("ProcedureCode")
            finalTable.Columns.Add("Lab")
            finalTable.Columns.Add("LabCode")
            finalTable.Columns.Add("Units")
            finalTable.Columns.Add("Rate")
            finalTable.Columns.Add("Disc%")
            finalTable.Columns.Add("DiscAmt")
            finalTable.Columns.Add("NetAmt")
            finalTable.Columns.Add("Ded%")
            finalTable.Columns.Add("Deduct")
            finalTable.Columns.Add("Co%")
            finalTable.Columns.Add("CoPayAmt")
            finalTable.Columns.Add("DiscAuth")
            finalTable.Columns.Add("DiscAuthCode")
            finalTable.Columns.Add("Insured")
            finalTable.Columns.Add("PK")
            finalTable.Columns.Add("DiscountCategory")
            finalTable.Columns.Add("DiscountCategoryCode")
            finalTable.Columns.Add("Saved")
            finalTable.Columns.Add("Removed")
            finalTable.Columns.Add("Edited")
            finalTable.Columns.Add("ItemSlno")
            finalTable.Columns.Add("ProMastSlNo")
            finalTable.Columns.Add("BMC_CNT")
            finalTable.Columns.Add("PickUpBy")
            finalTable.Columns.Add("PickUpDate")
            finalTable.Columns.Add("ApprovalCode")
            finalTable.Columns.Add("CollectedStatus")
            finalTable.Columns.Add("PAC_REJECT")
            finalTable.Columns.Add("approvalreqd")
            finalTable.Columns.Add("pcc_type")
            finalTable.Columns.Add("CreditExcludeProc")
            finalTable.Columns.Add("PrPkcode")
            finalTable.Columns.Add("PrRemark")
            finalTable.Columns.Add("RateEdit")
            finalTable.Columns.Add("ToothNo")
            finalTable.Columns.Add("InsConsult")
            finalTable.Columns.Add("ProDoCode")
            finalTable.Columns.Add("SH_DATE")
            finalTable.Columns.Add("OPC_SLNO")
            finalTable.Columns.Add("Tax")
            finalTable.Columns.Add("TaxCode")
            finalTable.Columns.Add("TaxSalePer")
            finalTable.Columns.Add("TaxAmt")
            finalTable.Columns.Add("Sgstper")
            finalTable.Columns.Add("ChTax")
            finalTable.Columns.Add("CrTax")
            finalTable.Columns.Add("SgstCh")
            finalTable.Columns.Add("SgstCr")
            finalTable.Columns.Add("CgstCh")
            finalTable.Columns.Add("CgstCr")
            finalTable.Columns.Add("AllowZeroRate")
            finalTable.Columns.Add("ReqQty")
            finalTable.Columns.Add("SchemeDisc%")
            finalTable.Columns.Add("Minrate")
            finalTable.Columns.Add("Maxrate")
            finalTable.Columns.Add("Orgrate")
            finalTable.Columns.Add("Cessper")
            finalTable.Columns.Add("CessAmt")
            finalTable.Columns.Add("ChCess")
            finalTable.Columns.Add("CrCess")
            finalTable.Columns.Add("PickupCode")

            ' Runs before the bill is read. Any control state it sets can still be overridden by
            ' the package, discharge, consolidation, claim and back-day rules further down.
            EditDelRights("")
            ' hidaliasbased is passed to the query. It also decides below whether categories show
            ' aliases.
            dtbilleddetails = blBilling.BL_BilledDetails(bmcslno, hidaliasbased.Value)
            ' With no rows, the whole block is skipped: no field is filled and RptProcedReq is not
            ' bound. Control then goes straight to the claim check, BackDayvalidation and
            ' DisableControlsOnLoad, which act on whatever the page already held.
            If dtbilleddetails.Rows.Count > 0 Then
                ' hfSlNo and hdbmcslno both take the serial the caller passed, not a value read
                ' back from the query.
                hfSlNo.Value = bmcslno
                ' Only the first row's PDC_DEDCONS is kept here. Each line item also carries its
                ' own copy in the InsConsult column.
                hfDeadcons.Value = dtbilleddetails.Rows(0).Item("PDC_DEDCONS").ToString()
                hfcopabased.Value = dtbilleddetails.Rows(0).Item("BMC_COPERBASEDON").ToString()
                ' hidadvance is set again from the same column further down, just before
                ' hidOrgAdvance is derived from it.
                hidadvance.Value = dtbilleddetails.Rows(0).Item("BMN_ADVAMOUNT").ToString()
                hfSchemeCode.Value = dtbilleddetails.Rows(0).Item("sc_code").ToString()
                ' A null radiology-accepted flag becomes an empty string rather than the text of a
                ' DBNull.
                hdnRadAccepted.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("BDC_RADACCEPTED")), String.Empty, dtbilleddetails.Rows(0).Item("BDC_RADACCEPTED"))
                ' A scheme on the bill ticks the scheme box and sets both insurer serial fields.
                ' Without a scheme, hfinsslno keeps its earlier value and still drives the per-row
                ' copay lookup.
                If hfSchemeCode.Value <> "" Then
                    chkScheme.Checked = True
                    txtScheme.Value = dtbilleddetails.Rows(0).Item("scc_desc").ToString()
                    hidinsslno.Value = dtbilleddetails.Rows(0).Item("ins_slno").ToString()
                    hfinsslno.Value = dtbilleddetails.Rows(0).Item("ins_slno").ToString()
                End If

                ' Each pass turns query row i into exactly one finalTable row. Line items
                ' therefore keep the query's order, and the serials follow that order.
                For i As Integer = 0 To dtbilleddetails.Rows.Count - 1
                    excludecreditprocedure = "N"
                    ' With no insurer serial, no category lookup is made and the row keeps the "N"
                    ' exclude-limit default.
                    If hfinsslno.Value <> "" Then
                        Dim dtCopayBasedOnCategory As DataTable
                        ' One database lookup is made per line item, keyed by insurer serial and
                        ' this row's procedure code. A bill with 20 items makes 20 calls here.
                        ' Only the first returned row is read.
                        dtCopayBasedOnCategory = blBilling.GetCoperBasedOnCategory(hfinsslno.Value, dtbilleddetails.Rows(i)("ProcedureCode").ToString())
                        If dtCopayBasedOnCategory.Rows.Count > 0 Then
                            ' lblBillMode is set from BMC_IPOP only after this loop. So the IP/OP
                            ' choice here uses whatever mode the label held before this bill was
                            ' read.
                            If lblBillMode.InnerText = "IP" Then
                                hfcopay.Value = dtCopayBasedOnCategory.Rows(0)("INS_IPCOPAYPER").ToString()
                            Else
                                hfcopay.Value = dtCopayBasedOnCategory.Rows(0)("INS_OPCOPAYPER").ToString()

                            End If
                            ' Reset to N for each row, so a row without a category match does
                            ' not take the previous row's exclude-limit value.
                            excludecreditprocedure = dtCopayBasedOnCategory.Rows(0)("INC_EXCLUDELIMIT").ToString()
                        End If
                    End If
                    ' Only the first row (i = 0) takes this branch, since every pass adds exactly
                    ' one row. The branches differ in the Insured rule. Here Insured is "Y" only
                    ' when the bill has an insurer or a scheme; later rows copy the stored flag as
                    ' it is.
                    If finalTable.Rows.Count = 0 Then
                        ' NewRow gives a detached row with finalTable's columns. It joins the
                        ' table only at Rows.Add after the branch.
                        dr = finalTable.NewRow()
                        ' Serials shown to the user are 1-based, so query row 0 becomes DataSlno
                        ' and Slno 1.
                        dr("DataSlno") = i + 1
                        dr("Slno") = i + 1
                        ' Alias is used for "A" or "C" and for any combination not listed.
                        ' Category name and code are used only when hidaliasbased is "N" and
                        ' hidcatselectstatatus is "Y" or "N". With "N" and an empty status, the
                        ' alias is shown.
                        If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                            dr("Category") = dtbilleddetails.Rows(i)("Alias").ToString()
                            dr("CategoryCode") = dtbilleddetails.Rows(i)("Alias").ToString()
                        ElseIf hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                            dr("Category") = dtbilleddetails.Rows(i)("Category").ToString()
                            dr("CategoryCode") = dtbilleddetails.Rows(i)("CategoryCode").ToString()
                        ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                            dr("Category") = dtbilleddetails.Rows(i)("Category").ToString()
                            dr("CategoryCode") = dtbilleddetails.Rows(i)("CategoryCode").ToString()
                        Else
                            dr("Category") = dtbilleddetails.Rows(i)("Alias").ToString()
                            dr("CategoryCode") = dtbilleddetails.Rows(i)("Alias").ToString()
                        End If

                        ' The scheme description is shown only when scheme names are enabled and
                        ' the bill has a scheme. It falls back to the procedure name when that
                        ' description is empty.
                        If hfschemename.Value = "Y" And Not hfSchemeCode.Value = "" Then
                            dr("Procedure") = IIf(dtbilleddetails.Rows(i)("Scheme_Desc").ToString() <> "", dtbilleddetails.Rows(i)("Scheme_Desc").ToString(), dtbilleddetails.Rows(i)("Procedure").ToString)
                        Else
                            dr("Procedure") = dtbilleddetails.Rows(i)("Procedure").ToString
                        End If
                        dr("ProcedureCode") = dtbilleddetails.Rows(i)("ProcedureCode").ToString()
                        dr("Lab") = dtbilleddetails.Rows(i)("Lab").ToString()
                        dr("LabCode") = dtbilleddetails.Rows(i)("LabCode").ToString()
                        ' Units keep three decimals. Percentages keep two decimals with default
                        ' grouping.
                        dr("Units") = FormatNumber(dtbilleddetails.Rows(i)("Units").ToString(), 3)
                        ' TriState.False turns off digit grouping. With decimalCount 2, 1234.5
                        ' becomes "1234.50" rather than "1,234.50". Text read back with Val, such
                        ' as lblCreditAmount below, depends on this, since Val stops at the first
                        ' comma.
                        dr("Rate") = FormatNumber(dtbilleddetails.Rows(i)("Rate").ToString(), decimalCount, , , TriState.False)
                        ' Disc% and SchemeDisc% are both filled from the same Disc column, so the
                        ' two start equal on every loaded row.
                        dr("Disc%") = FormatNumber(dtbilleddetails.Rows(i)("Disc").ToString(), 2)
                        dr("DiscAmt") = FormatNumber(dtbilleddetails.Rows(i)("DiscAmt").ToString(), decimalCount, , , TriState.False)
                        dr("NetAmt") = FormatNumber(dtbilleddetails.Rows(i)("NetAmt").ToString(), decimalCount, , , TriState.False)
                        dr("Ded%") = FormatNumber(dtbilleddetails.Rows(i)("Ded").ToString(), 2)
                        dr("Deduct") = FormatNumber(dtbilleddetails.Rows(i)("Deduct").ToString(), decimalCount, , , TriState.False)
                        Decuct = CDbl(Decuct) + Convert.ToDouble(dtbilleddetails.Rows(i)("Deduct").ToString())
                        dr("Co%") = FormatNumber(dtbilleddetails.Rows(i)("Co").ToString(), 2)
                        ' This is overwritten on every row. After the loop hfcopay holds the last
                        ' row's Co%, not the insurer percentage fetched at the top of the loop.
                        hfcopay.Value = dr("Co%")
                        dr("CoPayAmt") = FormatNumber(dtbilleddetails.Rows(i)("CoPayAmt").ToString(), decimalCount, , , TriState.False)
                        ' Summed the same way as Decuct. The Double result goes back into the
                        ' Decimal Copay on each pass.
                        Copay = CDbl(Copay) + Convert.ToDouble(dtbilleddetails.Rows(i)("CoPayAmt").ToString())
                        dr("DiscAuth") = dtbilleddetails.Rows(i)("DiscAuth").ToString()
                        dr("DiscAuthCode") = dtbilleddetails.Rows(i)("DiscAuthCode").ToString()
                        ' A null pickup value becomes "", so the chain below always compares
                        ' strings and falls through to the blank display name.
                        Dim Pickupby As Object = IIf(IsDBNull(dtbilleddetails.Rows(i)("BDC_PICKUPBY")), "", dtbilleddetails.Rows(i)("BDC_PICKUPBY"))
                        ' Pickup codes N, D and L map to display names. Anything else, including
                        ' null, leaves the column blank.
                        If Pickupby = "N" Then dr("PickUpBy") = "Nurse" Else If Pickupby = "D" Then dr("PickUpBy") = "Doctor" Else If Pickupby = "L" Then dr("PickUpBy") = "Lab Technician" Else dr("PickUpBy") = ""
                        ' A null pickup date is stored as "". Otherwise the stored value goes into
                        ' the String column as text.
                        dr("PickUpDate") = IIf(IsDBNull(dtbilleddetails.Rows(i)("BDC_PICKUPDATE")), "", dtbilleddetails.Rows(i)("BDC_PICKUPDATE"))
                        If hfinsslno.Value <> "" Or hfSchemeCode.Value <> "" Then
                            If dtbilleddetails.Rows(i)("Insured").ToString() = "Y" Then
                                dr("Insured") = "Y"
                            Else
                                dr("Insured") = "N"
                            End If
                        Else
                            dr("Insured") = "N"
                        End If

                        ' Set to "Y" when the item has a package code.
                        strpk = If(dtbilleddetails.Rows(i)("Pkcode").ToString() <> "", "Y", "N")
                        dr("PK") = strpk
                        dr("DiscountCategory") = dtbilleddetails.Rows(i)("DiscountCategory").ToString()
                        dr("DiscountCategoryCode") = dtbilleddetails.Rows(i)("DiscountCategoryCode").ToString()
                        ' A null approval code becomes String.Empty. The later-row branch writes
                        ' "" instead, which is the same value.
                        dr("ApprovalCode") = IIf(IsDBNull(dtbilleddetails.Rows(i)("INS_APPROVALCODE")), String.Empty, dtbilleddetails.Rows(i)("INS_APPROVALCODE"))
                        dr("Saved") = dtbilleddetails.Rows(i)("Saved").ToString()
                        dr("Removed") = dtbilleddetails.Rows(i)("Removed").ToString()
                        dr("Edited") = dtbilleddetails.Rows(i)("Edited").ToString()
                        dr("ProMastSlNo") = dtbilleddetails.Rows(i)("PR_SLNO").ToString()
                        dr("BMC_CNT") = dtbilleddetails.Rows(i)("BMC_CNT").ToString()
                        dr("CollectedStatus") = dtbilleddetails.Rows(i)("bmc_scoll").ToString()
                        ' PAC_REJECT and SH_DATE are not read from the query. They always start
                        ' blank on a reloaded bill.
                        dr("PAC_REJECT") = ""
                        dr("approvalreqd") = dtbilleddetails.Rows(i)("BMC_APPROVALREQ").ToString()
                        dr("pcc_type") = dtbilleddetails.Rows(i)("pcc_type").ToString()
                        ' This is the exclude-limit value fetched for this row's own procedure
                        ' code at the top of the pass, or "N".
                        dr("CreditExcludeProc") = excludecreditprocedure
                        ' PrPkcode is the trimmed packagecode, while PK above tests Pkcode
                        ' untrimmed. A Pkcode made only of spaces still gives PK "Y".
                        dr("PrPkcode") = dtbilleddetails.Rows(i)("packagecode").ToString().Trim
                        dr("PrRemark") = dtbilleddetails.Rows(i)("BDC_REMARKS").ToString()
                        dr("RateEdit") = dtbilleddetails.Rows(i)("PDC_RATEDIT").ToString()
                        dr("ToothNo") = dtbilleddetails.Rows(i)("BDC_TOOTHNO").ToString()
                        dr("InsConsult") = dtbilleddetails.Rows(i)("PDC_DEDCONS").ToString()
                        ' ProDoCode is the line item's own doctor code, separate from the header's
                        ' DO_CODE and BMC_DOCODE read after the loop.
                        dr("ProDoCode") = dtbilleddetails.Rows(i)("BMC_DO_CODE").ToString()
                        dr("SH_DATE") = ""
                        dr("OPC_SLNO") = dtbilleddetails.Rows(i)("opc_slno").ToString()
                        ' A single line item with an opc_slno marks the whole bill as
                        ' consolidated.
                        If dr("OPC_SLNO") <> "" Then
                            consolidated = True
                        End If
                        ' hfopcslno ends up with the last row's opc_slno. When "from" is "op" it
                        ' is left as it was. The consolidated branch below compares each repeater
                        ' row against it to decide which rows stay editable.
                        If Request("from") <> "op" Then
                            hfopcslno.Value = dtbilleddetails.Rows(i)("opc_slno").ToString()

                        End If
                        ' Tax, TaxCode and TaxSalePer are copied as plain text. TaxAmt is
                        ' formatted to decimalCount places without grouping.
                        dr("Tax") = dtbilleddetails.Rows(i)("Tax").ToString()
                        dr("TaxCode") = dtbilleddetails.Rows(i)("TaxCode").ToString()
                        dr("TaxSalePer") = dtbilleddetails.Rows(i)("Taxsaleper").ToString()
                        dr("TaxAmt") = FormatNumber(dtbilleddetails.Rows(i)("Taxamt").ToString(), decimalCount, , , TriState.False)
                        ' Val reads only the leading number of the text. Sale rate text "18" gives
                        ' 18, and an empty value gives 0.
                        Dim taxSalePer As Decimal = Val(dtbilleddetails.Rows(i)("Taxsaleper").ToString)
                        Dim taxSplitPer As Decimal = Val(dtbilleddetails.Rows(i)("Bdn_Taxsplitper").ToString)
                        ' This is the first split's share of the total tax rate, in percent: a
                        ' sale rate of 18 with a split rate of 9 gives 50. A zero or negative sale
                        ' rate stores 0 instead of dividing. An empty value counts as 0.
                        If taxSalePer > 0 Then
                            dr("Sgstper") = (taxSplitPer / taxSalePer) * 100
                        Else
                            dr("Sgstper") = 0
                        End If

                        ' The charge and credit tax totals and both split amounts are copied
                        ' unformatted. They keep whatever decimal places the query returned.
                        dr("ChTax") = dtbilleddetails.Rows(i)("Bdn_Tottaxch").ToString
                        dr("CrTax") = dtbilleddetails.Rows(i)("Bdn_Tottaxcr").ToString
                        dr("SgstCh") = dtbilleddetails.Rows(i)("Bdn_Taxsplit1ch").ToString
                        dr("SgstCr") = dtbilleddetails.Rows(i)("Bdn_Taxsplit1cr").ToString
                        dr("CgstCh") = dtbilleddetails.Rows(i)("Bdn_Taxsplit2ch").ToString
                        dr("CgstCr") = dtbilleddetails.Rows(i)("Bdn_Taxsplit2cr").ToString
                        ' AllowZeroRate is copied per line item exactly as stored.
                        dr("AllowZeroRate") = dtbilleddetails.Rows(i)("ALLOWZERORATE").ToString
                        ' ReqQty always starts at 0 on a reloaded bill. It is stored as the text
                        ' "0".
                        dr("ReqQty") = 0

                        dr("SchemeDisc%") = FormatNumber(dtbilleddetails.Rows(i)("Disc").ToString(), 2) 'added for scheme
                        ' Minrate and Maxrate are copied as raw text, unlike Rate, which is
                        ' formatted.
                        dr("Minrate") = dtbilleddetails.Rows(i)("Minrate").ToString
                        dr("Maxrate") = dtbilleddetails.Rows(i)("Maxrate").ToString
                        ' Orgrate keeps the formatted rate as loaded.
                        dr("Orgrate") = dr("Rate")
                        ' Cess follows the tax pattern: the percentage and the charge and credit
                        ' parts stay raw, and only the total CessAmt is formatted.
                        dr("Cessper") = dtbilleddetails.Rows(i)("Bdn_Cessper").ToString
                        dr("CessAmt") = FormatNumber(dtbilleddetails.Rows(i)("Bdn_Totcess").ToString, decimalCount, , , TriState.False)
                        dr("ChCess") = dtbilleddetails.Rows(i)("Bdn_Totcessch").ToString
                        dr("CrCess") = dtbilleddetails.Rows(i)("Bdn_Totcesscr").ToString
                        ' PickupCode keeps the stored Pp_Code.
                        dr("PickupCode") = dtbilleddetails.Rows(i)("Pp_Code").ToString
                        ' ItemSlno runs one ahead of Slno. The first row gets Slno 1 and ItemSlno
                        ' 2; the third row gets Slno 3 and ItemSlno 4.
                        dr("ItemSlno") = i + 2
                    Else
                        ' This branch fills every column the first-row branch fills, from the same
                        ' query columns. Only the Insured rule and the way serials are computed
                        ' differ.
                        dr = finalTable.NewRow()
                        ' finalTable.Rows.Count is read before this row is added, so for query row
                        ' i both serials come out as i + 1. The third query row gets 3.
                        dr("DataSlno") = finalTable.Rows.Count + 1
                        dr("Slno") = finalTable.Rows.Count + 1
                        If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                            dr("Category") = dtbilleddetails.Rows(i)("Alias").ToString()
                            dr("CategoryCode") = dtbilleddetails.Rows(i)("Alias").ToString()
                        ElseIf hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                            dr("Category") = dtbilleddetails.Rows(i)("Category").ToString()
                            dr("CategoryCode") = dtbilleddetails.Rows(i)("CategoryCode").ToString()
                        ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                            dr("Category") = dtbilleddetails.Rows(i)("Category").ToString()
                            dr("CategoryCode") = dtbilleddetails.Rows(i)("CategoryCode").ToString()
                        Else
                            dr("Category") = dtbilleddetails.Rows(i)("Alias").ToString()
                            dr("CategoryCode") = dtbilleddetails.Rows(i)("Alias").ToString()
                        End If

                        ' Uses the same scheme-description fallback as the first-row branch, so
                        ' every row follows one display rule.
                        If hfschemename.Value = "Y" And Not hfSchemeCode.Value = "" Then
                            dr("Procedure") = IIf(dtbilleddetails.Rows(i)("Scheme_Desc").ToString() <> "", dtbilleddetails.Rows(i)("Scheme_Desc").ToString(), dtbilleddetails.Rows(i)("Procedure").ToString())
                        Else
                            dr("Procedure") = dtbilleddetails.Rows(i)("Procedure").ToString
                        End If
                        dr("ProcedureCode") = dtbilleddetails.Rows(i)("ProcedureCode").ToString()
                        dr("Lab") = dtbilleddetails.Rows(i)("Lab").ToString()
                        dr("LabCode") = dtbilleddetails.Rows(i)("LabCode").ToString()
                        dr("Units") = FormatNumber(dtbilleddetails.Rows(i)("Units").ToString(), 3)
                        dr("Rate") = FormatNumber(dtbilleddetails.Rows(i)("Rate").ToString(), decimalCount, , , TriState.False)
                        dr("Disc%") = FormatNumber(dtbilleddetails.Rows(i)("Disc").ToString(), 2)
                        dr("DiscAmt") = FormatNumber(dtbilleddetails.Rows(i)("DiscAmt").ToString(), decimalCount, , , TriState.False)
                        dr("NetAmt") = FormatNumber(dtbilleddetails.Rows(i)("NetAmt").ToString(), decimalCount, , , TriState.False)
                        dr("Ded%") = FormatNumber(dtbilleddetails.Rows(i)("Ded").ToString(), 2)
                        dr("Deduct") = FormatNumber(dtbilleddetails.Rows(i)("Deduct").ToString(), decimalCount, , , TriState.False)
                        ' This is the same accumulation as in the first-row branch, so both totals
                        ' cover every line item whichever branch built it.
                        Decuct = CDbl(Decuct) + Convert.ToDouble(dtbilleddetails.Rows(i)("Deduct").ToString())
                        dr("Co%") = FormatNumber(dtbilleddetails.Rows(i)("Co").ToString(), 2)
                        hfcopay.Value = dr("Co%")
                        dr("CoPayAmt") = FormatNumber(dtbilleddetails.Rows(i)("CoPayAmt").ToString(), decimalCount, , , TriState.False)
                        Copay = CDbl(Copay) + Convert.ToDouble(dtbilleddetails.Rows(i)("CoPayAmt").ToString())
                        dr("DiscAuth") = dtbilleddetails.Rows(i)("DiscAuth").ToString()
                        dr("DiscAuthCode") = dtbilleddetails.Rows(i)("DiscAuthCode").ToString()
                        ' A null pickup value is read as "" here too, so it maps to a blank
                        ' PickUpBy.
                        Dim Pickupby As Object = IIf(IsDBNull(dtbilleddetails.Rows(i)("BDC_PICKUPBY")), "", dtbilleddetails.Rows(i)("BDC_PICKUPBY"))
                        If Pickupby = "N" Then dr("PickUpBy") = "Nurse" Else If Pickupby = "D" Then dr("PickUpBy") = "Doctor" Else If Pickupby = "L" Then dr("PickUpBy") = "Lab Technician" Else dr("PickUpBy") = ""
                        dr("PickUpDate") = IIf(IsDBNull(dtbilleddetails.Rows(i)("BDC_PICKUPDATE")), "", dtbilleddetails.Rows(i)("BDC_PICKUPDATE"))
                        If dtbilleddetails.Rows(i)("Insured").ToString() = "Y" Then
                            dr("Insured") = "Y"
                        Else
                            dr("Insured") = "N"
                        End If

                        strpk = If(dtbilleddetails.Rows(i)("Pkcode").ToString() <> "", "Y", "N")
                        dr("PK") = strpk
                        dr("DiscountCategory") = dtbilleddetails.Rows(i)("DiscountCategory").ToString()
                        dr("DiscountCategoryCode") = dtbilleddetails.Rows(i)("DiscountCategoryCode").ToString()
                        ' A null approval code is stored as "".
                        dr("ApprovalCode") = IIf(IsDBNull(dtbilleddetails.Rows(i)("INS_APPROVALCODE")), "", dtbilleddetails.Rows(i)("INS_APPROVALCODE"))
                        dr("Saved") = dtbilleddetails.Rows(i)("Saved").ToString()
                        dr("Removed") = dtbilleddetails.Rows(i)("Removed").ToString()
                        dr("Edited") = dtbilleddetails.Rows(i)("Edited").ToString()
                        dr("ProMastSlNo") = dtbilleddetails.Rows(i)("PR_SLNO").ToString()
                        dr("BMC_CNT") = dtbilleddetails.Rows(i)("BMC_CNT").ToString()
                        dr("CollectedStatus") = dtbilleddetails.Rows(i)("bmc_scoll").ToString()
                        dr("PAC_REJECT") = ""
                        dr("approvalreqd") = dtbilleddetails.Rows(i)("BMC_APPROVALREQ").ToString()
                        dr("pcc_type") = dtbilleddetails.Rows(i)("pcc_type").ToString()
                        ' The package code is trimmed here as well, so both branches store
                        ' PrPkcode the same way.
                        dr("PrPkcode") = dtbilleddetails.Rows(i)("packagecode").ToString().Trim
                        dr("PrRemark") = dtbilleddetails.Rows(i)("BDC_REMARKS").ToString()
                        dr("RateEdit") = dtbilleddetails.Rows(i)("PDC_RATEDIT").ToString()
                        dr("ToothNo") = dtbilleddetails.Rows(i)("BDC_TOOTHNO").ToString()
                        dr("InsConsult") = dtbilleddetails.Rows(i)("PDC_DEDCONS").ToString()
                        dr("ProDoCode") = dtbilleddetails.Rows(i)("BMC_DO_CODE").ToString()
                        dr("SH_DATE") = ""
                        ' Any later row with an opc_slno also sets consolidated, so the flag does
                        ' not depend on row position.
                        dr("OPC_SLNO") = dtbilleddetails.Rows(i)("opc_slno").ToString()
                        If dr("OPC_SLNO") <> "" Then
                            consolidated = True
                        End If
                        If Request("from") <> "op" Then
                            hfopcslno.Value = dtbilleddetails.Rows(i)("opc_slno").ToString()
                        End If
                        ' CreditExcludeProc is written after the OPC fields here, but the value is
                        ' the same one fetched for this row at the top of the pass.
                        dr("CreditExcludeProc") = excludecreditprocedure
                        dr("Tax") = dtbilleddetails.Rows(i)("Tax").ToString()
                        dr("TaxCode") = dtbilleddetails.Rows(i)("TaxCode").ToString()
                        ' The sale rate is parsed before TaxSalePer is stored. The order does not
                        ' matter, since both read the same column.
                        Dim taxSalePer As Decimal = Val(dtbilleddetails.Rows(i)("Taxsaleper").ToString)
                        dr("TaxSalePer") = dtbilleddetails.Rows(i)("Taxsaleper").ToString()
                        dr("TaxAmt") = FormatNumber(dtbilleddetails.Rows(i)("Taxamt").ToString(), decimalCount, , , TriState.False)
                        Dim taxSplitPer As Decimal = Val(dtbilleddetails.Rows(i)("Bdn_Taxsplitper").ToString)
                        ' Same split-share rule as the first row. For example, a sale rate of 12
                        ' with a split rate of 6 stores 50, and a sale rate of 0 stores 0.
                        If taxSalePer > 0 Then
                            dr("Sgstper") = (taxSplitPer / taxSalePer) * 100
                        Else
                            dr("Sgstper") = 0
                        End If
                        dr("ChTax") = dtbilleddetails.Rows(i)("Bdn_Tottaxch").ToString
                        dr("CrTax") = dtbilleddetails.Rows(i)("Bdn_Tottaxcr").ToString
                        dr("SgstCh") = dtbilleddetails.Rows(i)("Bdn_Taxsplit1ch").ToString
                        dr("SgstCr") = dtbilleddetails.Rows(i)("Bdn_Taxsplit1cr").ToString
                        dr("CgstCh") = dtbilleddetails.Rows(i)("Bdn_Taxsplit2ch").ToString
                        dr("CgstCr") = dtbilleddetails.Rows(i)("Bdn_Taxsplit2cr").ToString
                        dr("AllowZeroRate") = dtbilleddetails.Rows(i)("ALLOWZERORATE").ToString
                        dr("ReqQty") = 0

                        dr("SchemeDisc%") = FormatNumber(dtbilleddetails.Rows(i)("Disc").ToString(), 2) 'added for scheme
                        dr("Minrate") = dtbilleddetails.Rows(i)("Minrate").ToString
                        dr("Maxrate") = dtbilleddetails.Rows(i)("Maxrate").ToString
                        ' Orgrate copies this row's formatted Rate, so it starts equal to Rate for
                        ' every reloaded row.
                        dr("Orgrate") = dr("Rate")
                        dr("Cessper") = dtbilleddetails.Rows(i)("Bdn_Cessper").ToString
                        dr("CessAmt") = FormatNumber(dtbilleddetails.Rows(i)("Bdn_Totcess").ToString, decimalCount, , , TriState.False)
                        dr("ChCess") = dtbilleddetails.Rows(i)("Bdn_Totcessch").ToString
                        dr("CrCess") = dtbilleddetails.Rows(i)("Bdn_Totcesscr").ToString
                        dr("PickupCode") = dtbilleddetails.Rows(i)("Pp_Code").ToString
                        ' Rows.Count is read before this row is added, so it equals i here. The
                        ' numbering therefore matches the first-row branch: Slno i + 1, ItemSlno i
                        ' + 2.
                        dr("ItemSlno") = finalTable.Rows.Count + 2

                    End If
                    ' This holds the last row's DMC_SLNO. A non-empty value later blocks editing
                    ' as an already generated discharge bill.
                    hfdmcslno.Value = dtbilleddetails.Rows(i)("DMC_SLNO").ToString
                    ' The row joins finalTable only now, after every column is set. The next
                    ' pass's Rows.Count therefore includes it.
                    finalTable.Rows.Add(dr)
                    ' Committing each row leaves every loaded row unchanged, so the table starts
                    ' with no pending edits.
                    finalTable.AcceptChanges()
                Next


                ' The visit serial is the key the OP tax-required lookup uses further down. A null
                ' becomes "", and the lookup is then called with an empty serial.
                hdvisitslno.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("VSC_SLNO")), "", dtbilleddetails.Rows(0).Item("VSC_SLNO").ToString())

                ' PT_NO fills txtPatientID, hidPatientID and hdptno. txtPatientID is the one
                ' passed to AdvanceView after the bind.
                txtPatientID.Value = dtbilleddetails.Rows(0).Item("PT_NO").ToString()
                hidPatientID.Value = dtbilleddetails.Rows(0).Item("PT_NO").ToString()

                txtPatientName.Value = dtbilleddetails.Rows(0).Item("PTC_NAME").ToString()

                ' The salutation alias is shown, while its code goes to the hidden field. The same
                ' display/code pairing is used for nationality, patient type, customer, referring
                ' doctor and package below.
                txtSalutation.Value = dtbilleddetails.Rows(0).Item("SAC_ALIAS").ToString()
                hidSalutation.Value = dtbilleddetails.Rows(0).Item("SA_CODE").ToString()
                ' txtPatientName is written again with the same column, so its value is the same
                ' as two lines above.
                txtPatientName.Value = dtbilleddetails.Rows(0).Item("PTC_NAME").ToString()
                txtAddress1.Value = dtbilleddetails.Rows(0).Item("BMC_LOADD1").ToString()
                txtAddress2.Value = dtbilleddetails.Rows(0).Item("BMC_LOADD2").ToString()
                txtMobile.Value = dtbilleddetails.Rows(0).Item("BMC_MOBILENO").ToString()
                cmbGender.SelectedValue = dtbilleddetails.Rows(0).Item("PTC_SEX").ToString()
                txtAge.Value = dtbilleddetails.Rows(0).Item("PTN_YEARAGE").ToString()
                txtMonths.Value = dtbilleddetails.Rows(0).Item("PTN_MONTHAGE").ToString()
                txtDays.Value = dtbilleddetails.Rows(0).Item("PTN_DAYAGE").ToString()
                txtNationality.Value = dtbilleddetails.Rows(0).Item("BMC_NATIONALITY").ToString()
                hidNationality.Value = dtbilleddetails.Rows(0).Item("BMC_NATIONALITY").ToString()

                ' The description and the code come from different columns, PTC_DESC and
                ' BMC_PTCODE.
                txtPatientType.Value = dtbilleddetails.Rows(0).Item("PTC_DESC").ToString()
                hidPatientType.Value = dtbilleddetails.Rows(0).Item("BMC_PTCODE").ToString()

                ' A null refund becomes "". Otherwise the stored value goes into the hidden field
                ' as text.
                hidrefund.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("bmn_refund")), "", dtbilleddetails.Rows(0).Item("bmn_refund"))

                txtCustomer.Value = dtbilleddetails.Rows(0).Item("CUC_NAME").ToString()
                hidCustCode.Value = dtbilleddetails.Rows(0).Item("CU_CODE").ToString()

                txtRefDoctor.Value = dtbilleddetails.Rows(0).Item("refDOC_NAME").ToString()
                hidRefDoctor.Value = dtbilleddetails.Rows(0).Item("BMC_DOCODE").ToString()

                txtPackage.Value = dtbilleddetails.Rows(0).Item("PKC_DESC").ToString()
                ' The package code is trimmed, so a code made only of spaces becomes "". That
                ' keeps such a bill out of the package lock, which tests hidPackage for "".
                hidPackage.Value = dtbilleddetails.Rows(0).Item("PK_CODE").ToString().Trim
                txtRemarks.Value = dtbilleddetails.Rows(0).Item("BMC_REMARKS").ToString()

                ' These null-guarded values replace the customer name and code set a few lines
                ' above.
                txtCustomer.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("CUC_NAME")), "", dtbilleddetails.Rows(0).Item("CUC_NAME"))
                hidCustCode.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("CU_CODE")), "", dtbilleddetails.Rows(0).Item("CU_CODE"))

                ' The line-item totals are shown with decimalCount places and no digit grouping,
                ' like every amount in this method.
                lblCoPayment.InnerText = FormatNumber(Copay, decimalCount, , , TriState.False)
                lblDuduct.InnerText = FormatNumber(Decuct, decimalCount, , , TriState.False)
                ' These four header fields each fall back to String.Empty when their column is
                ' null. hfrccode and hidRefHospital receive codes, and lblRoom and txtRefHospital
                ' receive descriptions.
                hfrccode.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("RC_CODE")), String.Empty, dtbilleddetails.Rows(0).Item("RC_CODE"))
                lblRoom.InnerText = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("rtc_desc")), String.Empty, dtbilleddetails.Rows(0).Item("rtc_desc"))
                txtRefHospital.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("RHC_DESC")), String.Empty, dtbilleddetails.Rows(0).Item("RHC_DESC"))
                hidRefHospital.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("RH_CODE")), String.Empty, dtbilleddetails.Rows(0).Item("RH_CODE"))
                ' The e-mail is read with ToString, so a null becomes an empty string.
                txtEmail.Value = dtbilleddetails.Rows(0).Item("BMC_Email").ToString()

                ' hdipno and hfbdcode are set only for inpatient bills; for OP bills they keep
                ' their previous values. hdipno drives the discharge check and the IP tax lookup
                ' below.
                If dtbilleddetails.Rows(0).Item("BMC_IPOP").ToString() = "I" Then
                    lblBillMode.InnerText = "IP"
                    hdipno.Value = dtbilleddetails.Rows(0).Item("IP_NO").ToString()
                    lblBedNumber.InnerText = dtbilleddetails.Rows(0).Item("BDC_NO").ToString()
                    hfbdcode.Value = dtbilleddetails.Rows(0).Item("BD_NO").ToString()

                Else
                    ' An OP bill clears the bed label but not hfbdcode, which keeps whatever it
                    ' held before.
                    lblBillMode.InnerText = "OP"
                    lblBedNumber.InnerText = ""
                End If

                ' hdptype copies the mode just set, so it is always "IP" or "OP" after a load with
                ' rows.
                hdptype.Value = lblBillMode.InnerText
                hdptno.Value = dtbilleddetails.Rows(0).Item("PT_NO").ToString()
                lblBillNo.InnerText = ""

                lblBillNo.InnerText = dtbilleddetails.Rows(0).Item("BM_NO").ToString()
                hdbmcslno.Value = bmcslno
                ' The label's text is what gets parsed as dd/MM/yyyy into billDate after the bind
                ' and again in BackDayvalidation. hdnBillDate is filled from a separate column,
                ' BMD_DATEI.
                lblBillDate.InnerText = dtbilleddetails.Rows(0).Item("BMD_DATE").ToString
                hdnBillDate.Value = dtbilleddetails.Rows(0).Item("BMD_DATEI").ToString

                ' Gross, net and patient payable come from the header row and are not recomputed
                ' from the line items.
                lblGross.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_GROAMT").ToString(), decimalCount, , , TriState.False)
                lblNet.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_NETAMT").ToString(), decimalCount, , , TriState.False)
                lblPatientPay.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("RPN_PTPAYABLE").ToString(), decimalCount, , , TriState.False)

                ' hidOrgPtpay keeps the patient payable as it was when the bill was loaded, next
                ' to the visible labels that show the same value.
                hidOrgPtpay.Value = FormatNumber(dtbilleddetails.Rows(0).Item("RPN_PTPAYABLE").ToString(), decimalCount, , , TriState.False)

                lblNetAmt.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_NETAMT").ToString(), decimalCount, , , TriState.False)
                lblPatientPayable.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("RPN_PTPAYABLE").ToString(), decimalCount, , , TriState.False)
                ' lblTax shows tax alone, while lblTaxAmt and the final amounts also include cess.
                lblTax.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("Bmn_Tottax").ToString, decimalCount, , , TriState.False)
                ' The tax total includes cess. The final amount is net plus tax plus cess, e.g.
                ' 1000 + 180 + 10 = 1190.
                lblTaxAmt.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("Bmn_Tottax") + dtbilleddetails.Rows(0).Item("Bmn_Totcess"), decimalCount, , , TriState.False)

                ' The three columns are added as Objects, so the sum is taken on the stored values
                ' before formatting. Both final-amount labels receive the same text.
                lblFinalAmount.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_NETAMT") + dtbilleddetails.Rows(0).Item("Bmn_Tottax") + dtbilleddetails.Rows(0).Item("Bmn_Totcess"), decimalCount, , , TriState.False)
                lblFinalAmt.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_NETAMT") + dtbilleddetails.Rows(0).Item("Bmn_Tottax") + dtbilleddetails.Rows(0).Item("Bmn_Totcess"), decimalCount, , , TriState.False)
                lblCess.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("Bmn_Totcess").ToString(), decimalCount, , , TriState.False)
                ' An empty credit shows zero in all three credit fields.
                If dtbilleddetails.Rows(0).Item("BMN_CREDIT").ToString() <> "" Then
                    lblCreditAmt.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_CREDIT").ToString(), decimalCount, , , TriState.False)

                    ' hidPrevCredit and lblCreditAmount get the same formatted credit as
                    ' lblCreditAmt. lblCreditAmount's text is the value later compared, through
                    ' Val, with the credit already received.
                    hidPrevCredit.Value = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_CREDIT").ToString(), decimalCount, , , TriState.False)
                    lblCreditAmount.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_CREDIT").ToString(), decimalCount, , , TriState.False)

                Else
                    lblCreditAmt.InnerText = FormatNumber(0, decimalCount, , , TriState.False)

                    hidPrevCredit.Value = FormatNumber(0, decimalCount, , , TriState.False)
                    lblCreditAmount.InnerText = FormatNumber(0, decimalCount, , , TriState.False)
                End If
                ' The header doctor (DO_CODE) is separate from the referring doctor (BMC_DOCODE)
                ' filled above.
                txtDoctor.Value = dtbilleddetails.Rows(0).Item("DOC_NAME").ToString()
                hidDocCode.Value = dtbilleddetails.Rows(0).Item("DO_CODE").ToString()

                If dtbilleddetails.Rows(0).Item("BMC_CACR").ToString().Trim() = "R" Then
                    If hfCreditType.Value = "Y" Then
                        ddlBill.SelectedValue = "R"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If

                ElseIf dtbilleddetails.Rows(0).Item("BMC_CACR").ToString().Trim() = "C" Then
                    If hfCashType.Value = "Y" Then
                        ddlBill.SelectedValue = "C"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                ElseIf dtbilleddetails.Rows(0).Item("BMC_CACR").ToString().Trim() = "M" Then
                    ' Complimentary bills reuse the customer field for the complimentary type,
                    ' replacing the customer name and code set earlier.
                    If hfCompliType.Value = "Y" Then
                        ddlBill.SelectedValue = "M"

                        lblCustomer.Text = "Compli.Type"
                        txtCustomer.Disabled = False
                        txtCustomer.Attributes.Add("class", "Mandatory")
                        txtCustomer.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("CMT_DESC")), "", dtbilleddetails.Rows(0).Item("CMT_DESC"))
                        hidCustCode.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("CMT_CODE")), "", dtbilleddetails.Rows(0).Item("CMT_CODE"))

                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If

                ElseIf dtbilleddetails.Rows(0).Item("BMC_CACR").ToString().Trim() = "I" Then
                    If hfIpcredittype.Value = "Y" Then
                        ddlBill.SelectedValue = "I"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If

                ElseIf dtbilleddetails.Rows(0).Item("BMC_CACR").ToString().Trim() = "O" Then
                    If hfOpCredit.Value = "Y" Then
                        ddlBill.SelectedValue = "O"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If

                End If


                ' The tax-required flag is looked up by admission number for IP and by visit
                ' number for OP. It defaults to "Y" when the lookup returns Nothing.
                Dim taxreqcndtn As String = "Y"
                If lblBillMode.InnerText = "IP" Then
                    ' The lookup returns a String, and IsDBNull on a String is False. Only a
                    ' Nothing result falls back to "Y", while an empty string is stored as it is.
                    taxreqcndtn = blBilling.GetIPTaxRqrdParam(hdipno.Value)
                    If Not IsNothing(taxreqcndtn) AndAlso Not IsDBNull(taxreqcndtn) Then
                        hidTaxReqd.Value = taxreqcndtn
                    Else
                        hidTaxReqd.Value = "Y"
                    End If
                Else
                    ' The OP lookup uses hdvisitslno, which is "" when the bill's VSC_SLNO is
                    ' null.
                    taxreqcndtn = blBilling.GetOPTaxRqrdParam(hdvisitslno.Value)
                    If Not IsNothing(taxreqcndtn) AndAlso Not IsDBNull(taxreqcndtn) Then
                        hidTaxReqd.Value = taxreqcndtn
                    Else
                        hidTaxReqd.Value = "Y"
                    End If
                End If

                ' The header discount and the advance are formatted for display. The advance is
                ' also kept raw in hidadvance.
                lblDiscount.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_DISAMT").ToString(), decimalCount, , , TriState.False)
                lblAdvance.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_ADVAMOUNT").ToString(), decimalCount, , , TriState.False)
                hidadvance.Value = dtbilleddetails.Rows(0).Item("BMN_ADVAMOUNT").ToString()
                ' Val gives 0 for an empty advance.
                hidOrgAdvance.Value = Val(hidadvance.Value)
                ' The non-insured amount is a header value, not a sum of line items whose Insured
                ' is "N".
                lblNonInsured.InnerText = FormatNumber(dtbilleddetails.Rows(0).Item("noninsuredAmt").ToString(), decimalCount, , , TriState.False)

                ' hfbmncash is formatted like the other amounts. Unlike the cheque, card and
                ' balance fields below, it has no null guard and no literal "0.00" case.
                hfbmncash.Value = FormatNumber(dtbilleddetails.Rows(0).Item("BMN_CASH").ToString, decimalCount, , , TriState.False)

                ' Each payment detail falls back to "" when null, so the hidden fields never
                ' receive the text of a DBNull.
                hfbank.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("BMC_NAME")), "", dtbilleddetails.Rows(0).Item("BMC_NAME"))
                hfbmccardno.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("BMC_CARDNO")), "", dtbilleddetails.Rows(0).Item("BMC_CARDNO"))
                hfbmccardname.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("BMC_CARDNAME")), "", dtbilleddetails.Rows(0).Item("BMC_CARDNAME"))
                hfbmccardappcode.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("BMC_CARDAPPCODE")), "", dtbilleddetails.Rows(0).Item("BMC_CARDAPPCODE"))
                hfbmnchequeno.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("BMC_CHQNO")), "", dtbilleddetails.Rows(0).Item("BMC_CHQNO"))
                hfSwcode.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("SW_CODE")), "", dtbilleddetails.Rows(0).Item("SW_CODE"))
                hfBkccode.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("BKC_CODE")), "", dtbilleddetails.Rows(0).Item("BKC_CODE"))
                hfaccountno.Value = IIf(IsDBNull(dtbilleddetails.Rows(0).Item("BMC_ACCNO")), "", dtbilleddetails.Rows(0).Item("BMC_ACCNO"))
                Dim bmncheque As Object = If(IsDBNull(dtbilleddetails.Rows(0).Item("BMN_CHEQUE")), "0", dtbilleddetails.Rows(0).Item("BMN_CHEQUE"))
                ' Null cheque, card and balance amounts are read as "0". Zero is written as the
                ' literal "0.00" whatever decimalCount is. With decimalCount 3, a zero shows
                ' "0.00" while 12.5 shows "12.500".
                If Convert.ToDecimal(bmncheque) = "0" Then
                    hfbmncheque.Value = "0.00"

                Else
                    hfbmncheque.Value = FormatNumber(bmncheque, decimalCount, , , TriState.False)

                End If
                ' The card amount follows the same rule as the cheque amount: null is read as "0",
                ' and zero is written as "0.00".
                Dim bmncard As Object = If(IsDBNull(dtbilleddetails.Rows(0).Item("BMN_CARD")), "0", dtbilleddetails.Rows(0).Item("BMN_CARD"))
                If Convert.ToDecimal(bmncard) = "0" Then
                    hfbmncard.Value = "0.00"

                Else
                    hfbmncard.Value = FormatNumber(bmncard, decimalCount, , , TriState.False)

                End If

                ' The authorization code and both dates fall back to "" when null. Otherwise the
                ' stored value is written as text.
                hfccauthcode.Value = If(IsDBNull(dtbilleddetails.Rows(0).Item("BMC_CCAUTHCODE")), "", dtbilleddetails.Rows(0).Item("BMC_CCAUTHCODE"))
                hfbmdcexpiry.Value = If(IsDBNull(dtbilleddetails.Rows(0).Item("BMD_CHQDATE")), "", dtbilleddetails.Rows(0).Item("BMD_CHQDATE"))
                hfcardexpiry.Value = If(IsDBNull(dtbilleddetails.Rows(0).Item("BMD_EXPDATE")), "", dtbilleddetails.Rows(0).Item("BMD_EXPDATE"))

                ' The balance-return amount follows the cheque rule: null is read as "0", and zero
                ' is written as "0.00".
                Dim ballamt As Object = If(IsDBNull(dtbilleddetails.Rows(0).Item("BMN_BALANCECASHRETURN")), "0", dtbilleddetails.Rows(0).Item("BMN_BALANCECASHRETURN"))
                ' hfProRateEdit takes only the first row's PDC_RATEDIT and defaults to "N" when it
                ' is null. Each line item keeps its own value in RateEdit.
                hfProRateEdit.Value = If(IsDBNull(dtbilleddetails.Rows(0).Item("PDC_RATEDIT")), "N", dtbilleddetails.Rows(0).Item("PDC_RATEDIT"))
                If Convert.ToDecimal(ballamt) = "0" Then
                    hfbalancecashreturn.Value = "0.00"

                Else
                    hfbalancecashreturn.Value = FormatNumber(ballamt, decimalCount, , , TriState.False)

                End If

                ' A null tax-on-net flag defaults to "N".
                hidTaxOnNet.Value = If(IsDBNull(dtbilleddetails.Rows(0).Item("BMC_TAXONNET")), "N", dtbilleddetails.Rows(0).Item("BMC_TAXONNET"))
                ' A null staff-credit flag defaults to "N", so staff credit is restored only from
                ' a stored "Y".
                Dim staffcr As String = If(IsDBNull(dtbilleddetails.Rows(0).Item("Bmc_Staffcredit")), "N", dtbilleddetails.Rows(0).Item("Bmc_Staffcredit"))
                Dim staffid As String = If(IsDBNull(dtbilleddetails.Rows(0).Item("Bmc_Empcode")), "", dtbilleddetails.Rows(0).Item("Bmc_Empcode"))
                ' A null employee code becomes "", so staff credit is restored only with an
                ' employee. EmpName falls back to "N".
                If staffcr = "Y" And staffid <> "" Then
                    chkStaff.Checked = True
                    txtStaff.Value = If(IsDBNull(dtbilleddetails.Rows(0).Item("EmpName")), "N", dtbilleddetails.Rows(0).Item("EmpName"))
                End If

                ' Binding must come before the loops below that look up controls in
                ' RptProcedReq.Items, because those controls exist only after DataBind.
                RptProcedReq.DataSource = finalTable
                ' After DataBind, RptProcedReq.Items holds one item per finalTable row, in the
                ' same order.
                RptProcedReq.DataBind()

                ' billDate must be parsed here because GetOPDayclose takes it as an argument.
                Call _genfun.ConvertToDate(lblBillDate.InnerText, billDate, "dd/MM/yyyy")

                ' Session("HoCode") must be set. If it is Nothing, ToString throws and the load
                ' ends in the Catch before the claim, cancel and lock rules run.
                AdvanceView(0, txtPatientID.Value, Session("HoCode").ToString())


                ' A null claim value becomes "". Only a non-empty claim triggers the claim lock
                ' after this block.
                pat_claim = If(IsDBNull(dtbilleddetails.Rows(0).Item("Bic_Claim")), "", dtbilleddetails.Rows(0).Item("Bic_Claim"))
                ' A null received-credit amount counts as 0, which shows no collection label
                ' below.
                Dim partial_collect As Double = If(IsDBNull(dtbilleddetails.Rows(0).Item("Crrecvd")), 0, dtbilleddetails.Rows(0).Item("Crrecvd"))
                Dim bmccancel As Object = If(IsDBNull(dtbilleddetails.Rows(0).Item("bmc_cancel")), "", dtbilleddetails.Rows(0).Item("bmc_cancel"))
                ' hfIsCancelled keeps the raw cancel code: "C", "P", another stored value, or ""
                ' for null.
                hfIsCancelled.Value = bmccancel

                ' This second BillingBLL instance serves only the day-close and discharge-status
                ' calls below.
                Dim bill As New Cylaza.Mediware.CAS.Domain.BillingBLL
                ' The call uses the serial set in hdbmcslno above, the billDate parsed after the
                ' bind, and the first row's US_CODE. Its result is kept in hfDayClose unless the
                ' rules right below clear it.
                hfDayClose.Value = bill.GetOPDayclose(Me.hdbmcslno.Value, counterCode, oucode, dtbilleddetails.Rows(0).Item("US_CODE").ToString(), billDate, "B")

                ' This runs after GetOPDayclose so it can clear that result. IP credit bills
                ' opened from the discharge bill and OP credit bills opened from op are not held
                ' back by day close. An unsettled bill ("P") clears it as well.
                If (Request("from") = "disbill" And ddlBill.SelectedValue = "I") Or (Request("from") = "op" And ddlBill.SelectedValue = "O") Then hfDayClose.Value = ""
                ' Only one branch of this chain applies. Cancelled and unsettled bills never show
                ' the collection label. The collection label appears only when some credit has
                ' been received and that amount is not more than the credit on the bill.
                If bmccancel = "C" Then
                    lblCancel.Visible = True
                    lblCancel.Text = "Cancelled"
                ElseIf bmccancel = "P" Then
                    lblCancel.Visible = True
                    lblCancel.Text = "Unsettled Bill"
                    hfDayClose.Value = ""
                ElseIf partial_collect > 0 And partial_collect < Val(lblCreditAmount.InnerText) Then
                    lblPartial.Visible = True
                    lblPartial.Text = lblPartial.Text + " " + FormatNumber(partial_collect, decimalCount, , , TriState.False)
                ElseIf partial_collect > 0 And partial_collect = Val(lblCreditAmount.InnerText) Then
                    lblPartial.Text = "Credit Collected"
                    lblPartial.Visible = True
                    lblPartial.Text = lblPartial.Text + " " + FormatNumber(partial_collect, decimalCount, , , TriState.False)
                End If

                ' A package bill keeps Cancel available but locks remarks, linked patient,
                ' discount, common procedure, patient ID, tax inputs and doctor. When it is also
                ' consolidated, Save and the item table are locked as well.
                If hdbmcslno.Value <> "" And hidPackage.Value <> "" Then
                    If consolidated Then
                        ' These jQuery snippets disable page elements. For package bills, Save and
                        ' the item table are disabled only when consolidated is True.
                        _genfun.RunScript(Me, "$('#btSave').attr('disabled',true);", True)
                        _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled',true);", True)
                    End If
                    _genfun.RunScript(Me, "$('#btCancel').attr('disabled',false);", True)
                    _genfun.RunScript(Me, "$('#txtRemarks').attr('disabled',true);", True)
                    _genfun.RunScript(Me, "$('#btnlnkdpatient').attr('disabled',true);", True)
                    _genfun.RunScript(Me, "$('#btnDiscount').attr('disabled',true);", True)
                    _genfun.RunScript(Me, "$('#btnCommonProcedure').prop('disabled', true);", True)
                    _genfun.RunScript(Me, "$('#txtPatientID').attr('disabled',true);", True)
                    _genfun.RunScript(Me, "$('input.Taxtxt').attr('disabled','disabled');", True)
                    ' The doctor box is disabled on the server control, unlike the jQuery-disabled
                    ' inputs above it.
                    txtDoctor.Disabled = True

                End If
                ' Discharge checks are skipped when the page is opened from the discharge bill.
                ' Any non-empty Ipc_Status counts as discharged.
                If Request("from") <> "disbill" Then
                    Dim IPstatus As String = ""
                    ' hfdmcslno holds the last line item's DMC_SLNO. A discharge bill lock takes
                    ' priority, so the discharge-status lookup is not made in that case.
                    If hfdmcslno.Value <> "" Then
                        _genfun.RunScript(Me, "ShowError('Warning','Discharge bill already generated, cannot modify the bill');", True)
                        _genfun.RunScript(Me, "$('#btSave').attr('disabled',true);", True)
                        _genfun.RunScript(Me, "$('#btCancel').attr('disabled',true);", True)
                        _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled', 'disabled');", True)
                        _genfun.RunScript(Me, "disablecontrols();", True)
                    ElseIf hdipno.Value <> "" Then
                        Dim Dtdischarge As DataTable
                        ' This is queried only for IP bills, since hdipno is set only when
                        ' BMC_IPOP is "I". An OP bill can still reach here if hdipno held a value
                        ' from before this load.
                        Dtdischarge = bill.CheckDischargeStatus(hdipno.Value)


                        ' With no returned row, IPstatus stays "" and the bill stays editable.
                        If Dtdischarge.Rows.Count > 0 Then
                            IPstatus = Dtdischarge.Rows(0).Item("Ipc_Status").ToString()
                        End If
                        If IPstatus <> "" Then
                            _genfun.RunScript(Me, "ShowError('Warning','Patient discharged, cannot modify the bill');", True)
                            _genfun.RunScript(Me, "$('#btSave').attr('disabled',true);", True)
                            _genfun.RunScript(Me, "$('#btCancel').attr('disabled',true);", True)
                            _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled', 'disabled');", True)
                            _genfun.RunScript(Me, "disablecontrols();", True)
                        End If

                    End If
                End If
                ' Consolidated bills opened from op can still be saved, but category, procedure,
                ' lab and package inputs are locked. Amounts stay editable only on rows whose OPC
                ' serial matches hfopcslno. Opened from anywhere else, the whole bill is locked.
                If consolidated Then
                    If Request("from") <> "op" Then
                        _genfun.RunScript(Me, "ShowError('Warning','Consolidated bill already generated cannot modify the bill');", True)
                        _genfun.RunScript(Me, "$('#btSave').attr('disabled',true);", True)
                        _genfun.RunScript(Me, "$('#btCancel').attr('disabled',true);", True)
                        _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled', 'disabled');", True)
                        _genfun.RunScript(Me, "disablecontrols();", True)
                        ' The discount button is hidden on the server side, in addition to the
                        ' client-side disabling done by the scripts above.
                        btnDiscount.Visible = False
                    Else
                        _genfun.RunScript(Me, "$('#RptProcedReq_TxtCategoryList').attr('disabled','disabled');", True)
                        _genfun.RunScript(Me, "$('#RptProcedReq_TxtProcedurelist').attr('disabled','disabled');", True)
                        _genfun.RunScript(Me, "$('#RptProcedReq_txtLab').attr('disabled','disabled');", True)
                        ' When opened from op, delete is disabled, Cancel is hidden and Save is
                        ' explicitly enabled. Patient search and the linked-patient button are
                        ' disabled so the bill cannot be moved to another patient.
                        btDelete.Enabled = False
                        btCancel.Visible = False
                        btSave.Enabled = True
                        btnSearchPatient.Enabled = False
                        btnlnkdpatient.Enabled = False
                        _genfun.RunScript(Me, "$('#txtPackage').attr('disabled','disabled');", True)
                        For i As Integer = 0 To RptProcedReq.Items.Count - 1
                            ' Each control is found by its ID inside the repeater item and cast to
                            ' a fixed HTML type. A missing control or a different control type
                            ' throws and ends the load in the Catch.
                            If hfopcslno.Value <> DirectCast(RptProcedReq.Items(i).FindControl("hidprOpcSlno"), System.Web.UI.HtmlControls.HtmlInputHidden).Value Then
                                DirectCast(RptProcedReq.Items(i).FindControl("lblunits"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                                DirectCast(RptProcedReq.Items(i).FindControl("lblRate"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                                DirectCast(RptProcedReq.Items(i).FindControl("lblDiscPercentage"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                                DirectCast(RptProcedReq.Items(i).FindControl("lbldedperc"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                                DirectCast(RptProcedReq.Items(i).FindControl("lblCopayperc"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                                DirectCast(RptProcedReq.Items(i).FindControl("lbldiscamt"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                                DirectCast(RptProcedReq.Items(i).FindControl("lblDeduct"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                                DirectCast(RptProcedReq.Items(i).FindControl("lblcopayamt"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                            End If
                            ' In a split bill, the insured flag of every row is fixed.
                            If hfSplitBill.Value = "Y" Then
                                Dim h As System.Web.UI.HtmlControls.HtmlInputCheckBox
                                h = DirectCast(RptProcedReq.Items(i).FindControl("chkInsured"), System.Web.UI.HtmlControls.HtmlInputCheckBox)
                                h.Disabled = True
                            End If
                        Next
                    End If

                End If
                ' This runs for every bill with rows, consolidated or not. It makes one status
                ' lookup for each row that is not marked removed.
                For repitem As Integer = 0 To RptProcedReq.Items.Count - 1
                    ' A hidRemovd value of 1 marks a removed row, which is skipped; CDbl fails on
                    ' an empty value. When a procedure reports any status, its units and approval
                    ' code are locked. The discount button is then disabled for the whole bill.
                    If CDbl(DirectCast(RptProcedReq.Items(repitem).FindControl("hidRemovd"), System.Web.UI.HtmlControls.HtmlInputHidden).Value) <> 1 Then
                        Dim strProcedurecode As String = DirectCast(RptProcedReq.Items(repitem).FindControl("hidProcdreCode"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                        Dim CNT As String = DirectCast(RptProcedReq.Items(repitem).FindControl("hidBMCCNT"), System.Web.UI.HtmlControls.HtmlInputHidden).Value.Trim
                        ' GetProcedureStatus returns "" when its lookup fails, so a failed lookup
                        ' leaves that row's units and approval code editable.
                        Dim strProcedureStatus As String = GetProcedureStatus(strProcedurecode, hdbmcslno.Value, CNT)
                        If strProcedureStatus <> "" Then
                            DirectCast(RptProcedReq.Items(repitem).FindControl("lblunits"), System.Web.UI.HtmlControls.HtmlInputText).Attributes.Add("disabled", "disabled")
                            DirectCast(RptProcedReq.Items(repitem).FindControl("lblApprovalCode"), System.Web.UI.WebControls.TextBox).Attributes.Add("disabled", "disabled")
                            ' The same script is registered once per row that has a status. One
                            ' such row is enough to disable discounting for the whole bill.
                            _genfun.RunScript(Me, "$('#btnDiscount').prop('disabled', true);", True)
                        End If
                    End If
                Next

            End If
            ' With no bill rows, pat_claim stays Nothing, which VB compares equal to "", so this
            ' block is skipped. Once a claim exists, the bill is locked and Exit Sub skips
            ' back-day validation and DisableControlsOnLoad.
            If pat_claim <> "" Then
                _genfun.RunScript(Me, "ShowError('Warning','Cannot edit this bill. Claim submission had started.');", True)
                _genfun.RunScript(Me, "$('#txtPatientID').attr('disabled',true);", True)
                _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled',true);", True)
                _genfun.RunScript(Me, "$('#chkScheme').prop('disabled', true);", True)
                _genfun.RunScript(Me, "$('#btSave').prop('disabled', true);", True)
                _genfun.RunScript(Me, "$('#btnCommonProcedure').prop('disabled', true);", True)
                btSave.Enabled = False
                btnlnkdpatient.Enabled = False
                btCancel.Visible = False
                btnDiscount.Visible = False
                CloseButton.Focus()
                Exit Sub
            End If
            ' A failed back-day check exits before DisableControlsOnLoad runs.
            If BackDayvalidation() = False Then Exit Sub

            ' Reached only when there is no claim and the back-day check passes.
            DisableControlsOnLoad()

        Catch ex As Exception

            ' The exception is logged and not rethrown. The page renders with whatever fields were
            ' filled before the failure.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub



    ''' <summary>
    ''' A saved bill older than the hospital's allowed number of back days cannot be changed: save
    ''' and cancel are locked with a warning and False is returned. No allowance means no limit.
    ''' </summary>
    Private Function BackDayvalidation() As Boolean
        ' Returns True when the bill may still be changed. LoadBilledDeatils exits before
        ' DisableControlsOnLoad whenever this returns False.
        Try
            ' Only the first parameter row is read, and the hospital is chosen by mhCode.
            Dim dtParam As DataTable = _billingBLL.GetBillingParameters(mhCode)
            ' The early return comes before the date parse, so a missing allowance never reads
            ' lblBillDate.
            If dtParam.Rows.Count = 0 OrElse IsDBNull(dtParam.Rows(0)("BPN_BACKDAYS")) Then Return True
            ' A stored value that is not a whole number makes Convert.ToInt32 throw. The Catch
            ' then returns False without showing the warning or disabling any button.
            Dim backDays As Integer = Convert.ToInt32(dtParam.Rows(0)("BPN_BACKDAYS"))
            ' The bill date is parsed again from the label's text, so this check uses whatever
            ' date LoadBilledDeatils showed. It does not rely on the earlier parse.
            _genfun.ConvertToDate(lblBillDate.InnerText, billDate, "dd/MM/yyyy")
            ' The age counts whole days between today and the bill's date, ignoring the time of
            ' day. With 7 back days, a bill 7 days old passes (7 > 7 is false) and one 8 days old
            ' is locked. With 0, only today's bills pass. A future-dated bill gives a negative age
            ' and always passes.
            If DateTime.Today.Subtract(billDate.Date).Days > backDays Then
                _genfun.RunScript(Me, "ShowError('Warning','A bill older than " & backDays & " days cannot be modified');", True)
                _genfun.RunScript(Me, "$('#btSave').attr('disabled',true);$('#btCancel').attr('disabled',true);", True)
                ' Save and Cancel are disabled both by client script and on the server controls,
                ' so the server-side Enabled state also reflects the lock.
                btSave.Enabled = False
                btCancel.Enabled = False
                Return False
            End If
            Return True
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Any failure counts as not allowed, so the caller stops before DisableControlsOnLoad.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The work status of line cnt (procedure pdCode) of saved bill bmcslno: empty until work has
    ''' started on it (sample collected, radiology accepted).
    ''' </summary>
    Private Function GetProcedureStatus(ByVal pdCode As String, ByVal bmcslno As String, ByVal cnt As String) As String
        Try
            ' The arguments are passed in a different order from this method's own parameters:
            ' bill serial first, then procedure code, then line count.
            Return _billingBLL.GetBilledProcedureStatus(bmcslno, pdCode, cnt)
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' A failed lookup returns the same "" as a line with no status, so callers cannot tell
            ' the two apart.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The patient bill search: the patient's saved bills that are not cancelled, listed in
    ''' rptPtBillSearch with the bill number in the row's box and the bill's serial in hidpdcpde.
    ''' </summary>
    Private Sub PatientBillSearch(ByVal ptno As String)
        Try
            ' The rows are bound as returned, for the hospital given by mhCode. If the lookup
            ' throws, the repeater keeps its previous binding.
            rptPtBillSearch.DataSource = _billingBLL.GetPatientBills(ptno, mhCode)
            rptPtBillSearch.DataBind()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the bill chosen in the patient bill search, the row whose approval code is entered,
    ''' once the reason (txtreason) and the authority (DdlAuthority) are given: the bill opens as by
    ''' bmcslno, under its lock (CheckExistingOfLock, which loads it with LoadBilledDeatils).
    ''' </summary>
    Protected Sub btOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOK.Click
        Try
            Dim bmcslno As String = ""
            ' Every row is scanned, and each row with a non-blank approval code overwrites
            ' bmcslno. If rows 2 and 5 both have codes, row 5's bill is the one opened.
            For Each item As System.Web.UI.WebControls.RepeaterItem In rptPtBillSearch.Items
                If CType(item.FindControl("txtApprovalCode"), System.Web.UI.HtmlControls.HtmlInputText).Value.Trim <> "" Then
                    bmcslno = CType(item.FindControl("hidpdcpde"), System.Web.UI.HtmlControls.HtmlInputHidden).Value
                End If
            Next
            ' The checks run in a fixed order: a chosen bill, then the reason and authority, then
            ' the lock. Only the first failing check shows its warning.
            If bmcslno = "" Then
                _genfun.RunScript(Me, "ShowError('Warning','Choose the bill to open');", False)
            ElseIf txtreason.Text.Trim = "" Or DdlAuthority.SelectedValue = "" Then
                _genfun.RunScript(Me, "ShowError('Warning','Enter the reason and the authority');", False)
            ElseIf CheckExistingOfLock(bmcslno) Then
                _genfun.RunScript(Me, "$('#divPatientBillSerach:ui-dialog').dialog('close');", False)
            End If
        Catch ex As Exception
            ' A failure is only logged, and the dialog stays as it was.
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
