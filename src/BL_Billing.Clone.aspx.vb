' Loads a stored bill into the billing page as new, unsaved entries. LoadBillForClone fetches the
' bill's detail rows through BillingBLL and copies each stored line into a string-typed DataTable
' bound to the RptProcedReq repeater. It then fills the page's text boxes, hidden fields and
' labels with header values taken from the first detail row. The bill mode, payment type and
' insurance values it sets are read again by later steps of the same method, so the order of those
' blocks matters. It ends by re-running the patient-number checks and then either a follow-up
' handler or the summary calculation, and it logs any exception instead of raising it.
Imports System.Globalization
Imports System.Web
Imports Cylaza.Mediware.CAS.Domain


Partial Public Class BL_Billing
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Load BillForClone"

    ''' <summary>
    ''' Takes the serial number of the bill to copy and passes it, with hidaliasbased, straight to
    ''' BL_BilledDetails. Nothing is returned: every result lands in page controls, hidden fields
    ''' and the repeater.
    ''' </summary>
    Private Sub LoadBillForClone(ByVal bmcslno As String)
        Try
            Dim DTbilldtdetails As DataTable
            Dim dt As New DataTable
            Dim DrBill As DataRow
            Dim PkValid As String
            ' totdeduct and totcopayamt add up the stored Deduct and CoPayAmt of every source
            ' line; the summary labels set after the loop show them.
            Dim totdeduct As Decimal
            Dim totcopayamt As Decimal
            Dim taxable As Boolean = False
            Dim admitstatus As String = ""
            ' N is the CreditExcludeProc value a line gets when the bill has no insurance or the
            ' category lookup finds no match.
            Dim excllim As String = "N"
            Dim bl_billing As New BillingBLL

            ' Every column is added by name only, so each one is a String column, and numbers
            ' assigned below, such as the Sgstper ratio, are stored as text. Both row-building
            ' branches fill these columns, so a column added here must be set in both.
            dt.Columns.Add("DataSlno")
            dt.Columns.Add("Slno")
            dt.Columns.Add("Category")
            dt.Columns.Add("CategoryCode")
            dt.Columns.Add("Procedure")
            dt.Columns.Add("ProcedureCode")
            dt.Columns.Add("Lab")
            dt.Columns.Add("LabCode")
            dt.Columns.Add("Units")
            dt.Columns.Add("Rate")
            dt.Columns.Add("Disc%")
            dt.Columns.Add("DiscAmt")
            dt.Columns.Add("NetAmt")
            dt.Columns.Add("Ded%")
            dt.Columns.Add("Deduct")
            dt.Columns.Add("Co%")
            dt.Columns.Add("CoPayAmt")
            dt.Columns.Add("DiscAuth")
            dt.Columns.Add("DiscAuthCode")
            dt.Columns.Add("Insured")
            dt.Columns.Add("PK")
            dt.Columns.Add("DiscountCategory")
            dt.Columns.Add("DiscountCategoryCode")
            dt.Columns.Add("Saved")
            dt.Columns.Add("Removed")
            dt.Columns.Add("Edited")
            dt.Columns.Add("ItemSlno")
            dt.Columns.Add("ProMastSlNo")
            dt.Columns.Add("BMC_CNT")
            dt.Columns.Add("PickUpBy")
            dt.Columns.Add("PickUpDate")
            dt.Columns.Add("ApprovalCode")
            dt.Columns.Add("CollectedStatus")
            dt.Columns.Add("PAC_REJECT")
            dt.Columns.Add("approvalreqd")
            dt.Columns.Add("pcc_type")
            dt.Columns.Add("CreditExcludeProc")
            dt.Columns.Add("PrPkcode")
            dt.Columns.Add("PrRemark")
            dt.Columns.Add("RateEdit")
            dt.Columns.Add("ToothNo")
            dt.Columns.Add("InsConsult")
            dt.Columns.Add("ProDoCode")
            dt.Columns.Add("SH_DATE")
            dt.Columns.Add("OPC_SLNO")
            dt.Columns.Add("Tax")
            dt.Columns.Add("TaxCode")
            dt.Columns.Add("TaxSalePer")
            dt.Columns.Add("TaxAmt")
            dt.Columns.Add("Sgstper")
            dt.Columns.Add("ChTax")
            dt.Columns.Add("CrTax")
            dt.Columns.Add("SgstCh")
            dt.Columns.Add("SgstCr")
            dt.Columns.Add("CgstCh")
            dt.Columns.Add("CgstCr")
            dt.Columns.Add("AllowZeroRate")
            dt.Columns.Add("ReqQty")
            dt.Columns.Add("SchemeDisc%")
            dt.Columns.Add("Minrate")
            dt.Columns.Add("Maxrate")
            dt.Columns.Add("Orgrate")
            dt.Columns.Add("Cessper")
            dt.Columns.Add("CessAmt")
            dt.Columns.Add("ChCess")
            dt.Columns.Add("CrCess")
            dt.Columns.Add("PickupCode")

            ' EditDelRights is applied before the lookup, so it takes effect even when the source
            ' bill returns no rows.
            EditDelRights("")
            ' The table holds one row per billed line. Header values such as patient, doctor,
            ' payment type and insurance repeat on each row, and only row 0's copy of them is
            ' used.
            DTbilldtdetails = bl_billing.BL_BilledDetails(bmcslno, hidaliasbased.Value)
            ' Everything below needs at least one detail row. With none, the page keeps its
            ' previous values apart from what EditDelRights changed.
            If DTbilldtdetails.Rows.Count > 0 Then
                ' hfSchemeCode must be set before the loop, because each line's Procedure text
                ' choice reads it. hfDeadcons and hfcopabased also come from row 0.
                hfSlNo.Value = bmcslno
                hfDeadcons.Value = DTbilldtdetails.Rows(0).Item("PDC_DEDCONS").ToString
                hfcopabased.Value = DTbilldtdetails.Rows(0).Item("BMC_COPERBASEDON").ToString
                hfSchemeCode.Value = DTbilldtdetails.Rows(0).Item("sc_code").ToString
                ' Each pass appends exactly one row, so on zero-based pass n the table already
                ' holds n rows. The first-branch test below is therefore true only on the first
                ' pass.
                For rowct As Integer = 0 To DTbilldtdetails.Rows.Count - 1
                    ' The co-pay % set here is overwritten further down by the row's own stored
                    ' Co%. Only excllim carries into the row. hfinsslno is reassigned only after
                    ' this loop, so this lookup uses the source bill's own insurance.
                    excllim = "N"
                    If (DTbilldtdetails.Rows(0).Item("ins_slno").ToString <> "") Then
                        Dim _DTcoperbasedoncategory As DataTable
                        ' The lookup pairs the bill's insurance from row 0 with this line's
                        ' ProcedureCode. When it returns no rows, hfcopay is left unchanged and
                        ' excllim stays N.
                        _DTcoperbasedoncategory = bl_billing.GetCoperBasedOnCategory(DTbilldtdetails.Rows(0).Item("ins_slno").ToString, DTbilldtdetails.Rows(rowct).Item("ProcedureCode").ToString)
                        If (_DTcoperbasedoncategory.Rows.Count > 0) Then
                            ' lblBillMode is set from the source bill only after the loop, so
                            ' during the loop this test sees whatever mode the label held when the
                            ' method was entered.
                            If lblBillMode.InnerText = "IP" Then
                                hfcopay.Value = _DTcoperbasedoncategory.Rows(0).Item("INS_IPCOPAYPER").ToString
                            Else
                                hfcopay.Value = _DTcoperbasedoncategory.Rows(0).Item("INS_OPCOPAYPER").ToString
                            End If
                            ' excllim is reset to N for each row, so a procedure with no
                            ' category match does not inherit the previous row's value.
                            excllim = _DTcoperbasedoncategory.Rows(0).Item("INC_EXCLUDELIMIT").ToString
                        End If
                    End If
                    ' The two branches fill the same columns almost field for field. The first
                    ' handles the first source line and the second handles every later line, so a
                    ' change to the row layout has to be made in both.
                    If (dt.Rows.Count = 0) Then
                        DrBill = dt.NewRow
                        ' DataSlno and Slno are 1-based; rowct is 0 here, so both are 1.
                        DrBill.Item("DataSlno") = rowct + 1
                        DrBill.Item("Slno") = rowct + 1
                        ' hidaliasbased A or C takes Category and its code from Alias.
                        ' hidaliasbased N with hidcatselectstatatus Y or N takes them from
                        ' Category and CategoryCode. Any other combination falls back to Alias,
                        ' and in the alias cases the text and the code are the same value.
                        If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                            DrBill.Item("Category") = DTbilldtdetails.Rows(rowct).Item("Alias").ToString
                            DrBill.Item("CategoryCode") = DTbilldtdetails.Rows(rowct).Item("Alias").ToString
                        ElseIf hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                            DrBill.Item("Category") = DTbilldtdetails.Rows(rowct).Item("Category").ToString
                            DrBill.Item("CategoryCode") = DTbilldtdetails.Rows(rowct).Item("CategoryCode").ToString
                        ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                            DrBill.Item("Category") = DTbilldtdetails.Rows(rowct).Item("Category").ToString
                            DrBill.Item("CategoryCode") = DTbilldtdetails.Rows(rowct).Item("CategoryCode").ToString
                        Else
                            DrBill.Item("Category") = DTbilldtdetails.Rows(rowct).Item("Alias").ToString
                            DrBill.Item("CategoryCode") = DTbilldtdetails.Rows(rowct).Item("Alias").ToString
                        End If
                        ' When hfschemename is Y and the bill carries a scheme, the scheme
                        ' description replaces the procedure name. It falls back to Procedure when
                        ' Scheme_Desc is blank or null, since ToString turns DBNull into an empty
                        ' string.
                        If (hfschemename.Value = "Y" And hfSchemeCode.Value <> "") Then
                            DrBill.Item("Procedure") = IIf(DTbilldtdetails.Rows(rowct).Item("Scheme_Desc").ToString <> "", DTbilldtdetails.Rows(rowct).Item("Scheme_Desc").ToString, DTbilldtdetails.Rows(rowct).Item("Procedure").ToString)
                        Else
                            DrBill.Item("Procedure") = DTbilldtdetails.Rows(rowct).Item("Procedure").ToString
                        End If
                        DrBill.Item("ProcedureCode") = DTbilldtdetails.Rows(rowct).Item("ProcedureCode").ToString
                        DrBill.Item("Lab") = DTbilldtdetails.Rows(rowct).Item("Lab").ToString
                        DrBill.Item("LabCode") = DTbilldtdetails.Rows(rowct).Item("LabCode").ToString
                        ' Units get three decimals and amounts get decimalCount places, with
                        ' TriState.False turning off digit grouping. For example, in a dot-decimal
                        ' culture a stored Units of 2 becomes 2.000, and a Rate of 1500 with
                        ' decimalCount 2 becomes 1500.00.
                        DrBill.Item("Units") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Units").ToString, 3, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("Rate") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Rate").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("Disc%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Disc").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("DiscAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("DiscAmt").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("NetAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("NetAmt").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("Ded%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Ded").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("Deduct") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Deduct").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        totdeduct = totdeduct + Convert.ToDouble(DTbilldtdetails.Rows(rowct).Item("Deduct").ToString)
                        DrBill.Item("Co%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Co").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        ' hfcopay is rewritten for every line, so after the loop it holds the last
                        ' line's Co% in this formatted form.
                        hfcopay.Value = DrBill.Item("Co%")
                        DrBill.Item("CoPayAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("CoPayAmt").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        totcopayamt = totcopayamt + Convert.ToDouble(DTbilldtdetails.Rows(rowct).Item("CoPayAmt").ToString)
                        DrBill.Item("DiscAuth") = DTbilldtdetails.Rows(rowct).Item("DiscAuth").ToString
                        DrBill.Item("DiscAuthCode") = DTbilldtdetails.Rows(rowct).Item("DiscAuthCode").ToString
                        ' A null BDC_PICKUPBY becomes an empty string. The codes N, D and L map to
                        ' display labels, and any other code shows blank. PickUpBy is an Object,
                        ' so the comparisons below are late-bound.
                        Dim PickUpBy As Object = IIf(IsDBNull(DTbilldtdetails.Rows(rowct).Item("BDC_PICKUPBY")) = True, "", DTbilldtdetails.Rows(rowct).Item("BDC_PICKUPBY"))
                        If PickUpBy = "N" Then
                            DrBill.Item("PickUpBy") = "Nurse"
                        ElseIf PickUpBy = "D" Then
                            DrBill.Item("PickUpBy") = "Doctor"
                        ElseIf PickUpBy = "L" Then
                            DrBill.Item("PickUpBy") = "Lab Technician"
                        Else
                            DrBill.Item("PickUpBy") = ""
                        End If
                        ' A null pickup date becomes an empty string; any other value is stored in
                        ' the string column as its text form.
                        DrBill.Item("PickUpDate") = IIf(IsDBNull(DTbilldtdetails.Rows(rowct).Item("BDC_PICKUPDATE")) = True, "", DTbilldtdetails.Rows(rowct).Item("BDC_PICKUPDATE"))

                        ' Insured and PK are normalised to exactly Y or N: anything other than Y,
                        ' including null, becomes N.
                        If (DTbilldtdetails.Rows(rowct).Item("Insured").ToString = "Y") Then
                            DrBill.Item("Insured") = "Y"
                        Else
                            DrBill.Item("Insured") = "N"
                        End If
                        If DTbilldtdetails.Rows(rowct).Item("PK").ToString = "Y" Then
                            PkValid = "Y"
                        Else
                            PkValid = "N"
                        End If
                        DrBill.Item("PK") = PkValid
                        DrBill.Item("DiscountCategory") = DTbilldtdetails.Rows(rowct).Item("DiscountCategory").ToString
                        DrBill.Item("DiscountCategoryCode") = DTbilldtdetails.Rows(rowct).Item("DiscountCategoryCode").ToString
                        ' A null approval code is stored as an empty string, so the column never
                        ' holds DBNull.
                        DrBill.Item("ApprovalCode") = IIf(IsDBNull(DTbilldtdetails.Rows(rowct).Item("INS_APPROVALCODE")) = True, String.Empty, DTbilldtdetails.Rows(rowct).Item("INS_APPROVALCODE"))
                        ' The copied line starts with Saved 0, and ProMastSlNo, PAC_REJECT,
                        ' SH_DATE and OPC_SLNO are blanked rather than copied. Removed and Edited
                        ' keep the stored line's flags.
                        DrBill.Item("Saved") = 0
                        DrBill.Item("Removed") = DTbilldtdetails.Rows(rowct).Item("Removed").ToString
                        DrBill.Item("Edited") = DTbilldtdetails.Rows(rowct).Item("Edited").ToString
                        DrBill.Item("ProMastSlNo") = ""
                        ' BMC_CNT and the approval-required flag are carried over unchanged from
                        ' the stored line.
                        DrBill.Item("BMC_CNT") = DTbilldtdetails.Rows(rowct).Item("BMC_CNT").ToString
                        DrBill.Item("CollectedStatus") = "N"
                        DrBill.Item("PAC_REJECT") = ""
                        DrBill.Item("approvalreqd") = DTbilldtdetails.Rows(rowct).Item("BMC_APPROVALREQ").ToString
                        DrBill.Item("pcc_type") = DTbilldtdetails.Rows(rowct).Item("pcc_type").ToString
                        ' The line gets its own excllim, which is N unless the insurance category
                        ' lookup above matched.
                        DrBill.Item("CreditExcludeProc") = excllim
                        ' packagecode is trimmed, the same way hidPackage is trimmed in the header
                        ' block below.
                        DrBill.Item("PrPkcode") = DTbilldtdetails.Rows(rowct).Item("packagecode").ToString.Trim
                        DrBill.Item("PrRemark") = DTbilldtdetails.Rows(rowct).Item("BDC_REMARKS").ToString
                        ' RateEdit, ToothNo, InsConsult and ProDoCode are copied raw. InsConsult
                        ' reads the same PDC_DEDCONS column that hfDeadcons took from row 0.
                        DrBill.Item("RateEdit") = DTbilldtdetails.Rows(rowct).Item("PDC_RATEDIT").ToString
                        DrBill.Item("ToothNo") = DTbilldtdetails.Rows(rowct).Item("BDC_TOOTHNO").ToString
                        DrBill.Item("InsConsult") = DTbilldtdetails.Rows(rowct).Item("PDC_DEDCONS").ToString
                        DrBill.Item("ProDoCode") = DTbilldtdetails.Rows(rowct).Item("BMC_DO_CODE").ToString
                        DrBill.Item("SH_DATE") = ""
                        DrBill.Item("OPC_SLNO") = ""
                        If DrBill.Item("OPC_SLNO") <> "" Then
                            taxable = True
                        End If
                        DrBill.Item("Tax") = DTbilldtdetails.Rows(rowct).Item("Tax").ToString
                        DrBill.Item("TaxCode") = DTbilldtdetails.Rows(rowct).Item("TaxCode").ToString
                        DrBill.Item("TaxSalePer") = DTbilldtdetails.Rows(rowct).Item("Taxsaleper").ToString

                        ' A null Taxsaleper or Bdn_Taxsplitper reads as "" and counts as 0.
                        Dim _decTaxsaleper = CDec(Val(DTbilldtdetails.Rows(rowct).Item("Taxsaleper").ToString))
                        Dim _declTaxsplitper = CDec(Val(DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplitper").ToString))

                        ' Sgstper is the first tax split expressed as a percentage of the sale tax
                        ' rate. For Taxsaleper 18 and Bdn_Taxsplitper 9 it is 9 / 18 * 100 = 50.
                        ' The greater-than-zero test avoids dividing by zero when the line has no
                        ' tax rate, and stores 0 instead.
                        If _decTaxsaleper > 0 Then
                            DrBill.Item("Sgstper") = _declTaxsplitper / _decTaxsaleper * 100
                        Else
                            DrBill.Item("Sgstper") = 0
                        End If

                        ' Any comma in the formatted tax amount is removed before it is stored.
                        DrBill.Item("TaxAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Taxamt").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False).Replace(",", "")
                        ' The charge and credit tax totals and both split amounts are copied as
                        ' raw text, not formatted to decimalCount.
                        DrBill.Item("ChTax") = DTbilldtdetails.Rows(rowct).Item("Bdn_Tottaxch").ToString
                        DrBill.Item("CrTax") = DTbilldtdetails.Rows(rowct).Item("Bdn_Tottaxcr").ToString
                        DrBill.Item("SgstCh") = DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplit1ch").ToString
                        DrBill.Item("SgstCr") = DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplit1cr").ToString
                        DrBill.Item("CgstCh") = DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplit2ch").ToString
                        DrBill.Item("CgstCr") = DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplit2cr").ToString
                        DrBill.Item("AllowZeroRate") = DTbilldtdetails.Rows(rowct).Item("Allowzerorate").ToString
                        DrBill.Item("ReqQty") = 0
                        ' SchemeDisc% reads the same Disc column as Disc%, so it starts equal to
                        ' the line's stored discount percentage.
                        DrBill.Item("SchemeDisc%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Disc").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        DrBill.Item("Minrate") = DTbilldtdetails.Rows(rowct).Item("Minrate").ToString
                        DrBill.Item("Maxrate") = DTbilldtdetails.Rows(rowct).Item("Maxrate").ToString
                        ' Orgrate copies the already formatted Rate, so both start as the same
                        ' text. Minrate and Maxrate stay unformatted.
                        DrBill.Item("Orgrate") = DrBill.Item("Rate")

                        DrBill.Item("Cessper") = DTbilldtdetails.Rows(rowct).Item("Bdn_Cessper").ToString
                        ' Only the total cess amount is formatted. The cess percentage and its
                        ' charge and credit parts are copied as raw text.
                        DrBill.Item("CessAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Bdn_Totcess").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("ChCess") = DTbilldtdetails.Rows(rowct).Item("Bdn_Totcessch").ToString
                        DrBill.Item("CrCess") = DTbilldtdetails.Rows(rowct).Item("Bdn_Totcesscr").ToString

                        DrBill.Item("PickupCode") = DTbilldtdetails.Rows(rowct).Item("Pp_Code").ToString

                        ' ItemSlno runs one ahead of Slno: on the first line it is 0 + 2 = 2 while
                        ' Slno is 1.
                        DrBill.Item("ItemSlno") = rowct + 2
                    Else
                        DrBill = dt.NewRow
                        ' dt.Rows.Count equals rowct here, so the numbering matches the first
                        ' branch's rowct + 1. For example, the third source line (rowct 2) gets
                        ' Slno 3.
                        DrBill.Item("DataSlno") = dt.Rows.Count + 1
                        DrBill.Item("Slno") = dt.Rows.Count + 1
                        If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then
                            DrBill.Item("Category") = DTbilldtdetails.Rows(rowct).Item("Alias").ToString
                            DrBill.Item("CategoryCode") = DTbilldtdetails.Rows(rowct).Item("Alias").ToString
                        ElseIf hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                            DrBill.Item("Category") = DTbilldtdetails.Rows(rowct).Item("Category").ToString
                            DrBill.Item("CategoryCode") = DTbilldtdetails.Rows(rowct).Item("CategoryCode").ToString
                        ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                            DrBill.Item("Category") = DTbilldtdetails.Rows(rowct).Item("Category").ToString
                            DrBill.Item("CategoryCode") = DTbilldtdetails.Rows(rowct).Item("CategoryCode").ToString
                        Else
                            DrBill.Item("Category") = DTbilldtdetails.Rows(rowct).Item("Alias").ToString
                            DrBill.Item("CategoryCode") = DTbilldtdetails.Rows(rowct).Item("Alias").ToString
                        End If
                        If (hfschemename.Value = "Y" And hfSchemeCode.Value <> "") Then
                            DrBill.Item("Procedure") = IIf(DTbilldtdetails.Rows(rowct).Item("Scheme_Desc").ToString <> "", DTbilldtdetails.Rows(rowct).Item("Scheme_Desc").ToString, DTbilldtdetails.Rows(rowct).Item("Procedure").ToString)
                        Else
                            DrBill.Item("Procedure") = DTbilldtdetails.Rows(rowct).Item("Procedure").ToString
                        End If
                        DrBill.Item("ProcedureCode") = DTbilldtdetails.Rows(rowct).Item("ProcedureCode").ToString
                        DrBill.Item("Lab") = DTbilldtdetails.Rows(rowct).Item("Lab").ToString
                        DrBill.Item("LabCode") = DTbilldtdetails.Rows(rowct).Item("LabCode").ToString
                        DrBill.Item("Units") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Units").ToString, 3, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("Rate") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Rate").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("Disc%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Disc").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        DrBill.Item("DiscAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("DiscAmt").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("NetAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("NetAmt").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("Ded%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Ded").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        DrBill.Item("Deduct") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Deduct").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        ' These are the same running totals as in the first branch; together the
                        ' two branches cover every source line.
                        totdeduct = totdeduct + Convert.ToDouble(DTbilldtdetails.Rows(rowct).Item("Deduct").ToString)
                        DrBill.Item("Co%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Co").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        hfcopay.Value = DrBill.Item("Co%")
                        DrBill.Item("CoPayAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("CoPayAmt").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        totcopayamt = totcopayamt + Convert.ToDouble(DTbilldtdetails.Rows(rowct).Item("CoPayAmt").ToString)
                        DrBill.Item("DiscAuth") = DTbilldtdetails.Rows(rowct).Item("DiscAuth").ToString
                        DrBill.Item("DiscAuthCode") = DTbilldtdetails.Rows(rowct).Item("DiscAuthCode").ToString
                        Dim PickUpBy As Object = IIf(IsDBNull(DTbilldtdetails.Rows(rowct).Item("BDC_PICKUPBY")) = True, "", DTbilldtdetails.Rows(rowct).Item("BDC_PICKUPBY"))
                        If PickUpBy = "N" Then
                            DrBill.Item("PickUpBy") = "Nurse"
                        ElseIf PickUpBy = "D" Then
                            DrBill.Item("PickUpBy") = "Doctor"
                        ElseIf PickUpBy = "L" Then
                            DrBill.Item("PickUpBy") = "Lab Technician"
                        Else
                            DrBill.Item("PickUpBy") = ""
                        End If
                        DrBill.Item("PickUpDate") = IIf(IsDBNull(DTbilldtdetails.Rows(rowct).Item("BDC_PICKUPDATE")) = True, "", DTbilldtdetails.Rows(rowct).Item("BDC_PICKUPDATE"))

                        If (DTbilldtdetails.Rows(rowct).Item("Insured").ToString = "Y") Then
                            DrBill.Item("Insured") = "Y"
                        Else
                            DrBill.Item("Insured") = "N"
                        End If
                        If DTbilldtdetails.Rows(rowct).Item("PK").ToString = "Y" Then
                            PkValid = "Y"
                        Else
                            PkValid = "N"
                        End If
                        DrBill.Item("PK") = PkValid
                        DrBill.Item("DiscountCategory") = DTbilldtdetails.Rows(rowct).Item("DiscountCategory").ToString
                        DrBill.Item("DiscountCategoryCode") = DTbilldtdetails.Rows(rowct).Item("DiscountCategoryCode").ToString
                        DrBill.Item("ApprovalCode") = IIf(IsDBNull(DTbilldtdetails.Rows(rowct).Item("INS_APPROVALCODE")) = True, "", DTbilldtdetails.Rows(rowct).Item("INS_APPROVALCODE"))

                        DrBill.Item("Saved") = 0
                        DrBill.Item("Removed") = DTbilldtdetails.Rows(rowct).Item("Removed").ToString
                        DrBill.Item("Edited") = DTbilldtdetails.Rows(rowct).Item("Edited").ToString
                        DrBill.Item("ProMastSlNo") = ""
                        DrBill.Item("BMC_CNT") = DTbilldtdetails.Rows(rowct).Item("BMC_CNT").ToString
                        DrBill.Item("CollectedStatus") = DTbilldtdetails.Rows(rowct).Item("bmc_scoll").ToString

                        DrBill.Item("PAC_REJECT") = ""
                        DrBill.Item("approvalreqd") = DTbilldtdetails.Rows(rowct).Item("BMC_APPROVALREQ").ToString
                        DrBill.Item("pcc_type") = DTbilldtdetails.Rows(rowct).Item("pcc_type").ToString

                        DrBill.Item("PrPkcode") = DTbilldtdetails.Rows(rowct).Item("packagecode").ToString.Trim
                        DrBill.Item("PrRemark") = DTbilldtdetails.Rows(rowct).Item("BDC_REMARKS").ToString
                        DrBill.Item("RateEdit") = DTbilldtdetails.Rows(rowct).Item("PDC_RATEDIT").ToString
                        DrBill.Item("ToothNo") = DTbilldtdetails.Rows(rowct).Item("BDC_TOOTHNO").ToString
                        DrBill.Item("InsConsult") = DTbilldtdetails.Rows(rowct).Item("PDC_DEDCONS").ToString
                        DrBill.Item("ProDoCode") = DTbilldtdetails.Rows(rowct).Item("BMC_DO_CODE").ToString
                        DrBill.Item("SH_DATE") = ""
                        DrBill.Item("OPC_SLNO") = ""
                        If DrBill.Item("OPC_SLNO") <> "" Then
                            taxable = True
                        End If
                        ' This is again the per-line excllim, reset to N at the top of each pass.
                        DrBill.Item("CreditExcludeProc") = excllim
                        DrBill.Item("Tax") = DTbilldtdetails.Rows(rowct).Item("Tax").ToString
                        DrBill.Item("TaxCode") = DTbilldtdetails.Rows(rowct).Item("TaxCode").ToString
                        DrBill.Item("TaxSalePer") = DTbilldtdetails.Rows(rowct).Item("Taxsaleper").ToString
                        DrBill.Item("TaxAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Taxamt").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)

                        Dim _decTaxsaleper = CDec(Val(DTbilldtdetails.Rows(rowct).Item("Taxsaleper").ToString))
                        Dim _declTaxsplitper = CDec(Val(DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplitper").ToString))

                        If _decTaxsaleper > 0 Then
                            ' This is the same split-to-sale-rate ratio as for the first line,
                            ' with 0 when the sale rate is not positive.
                            DrBill.Item("Sgstper") = _declTaxsplitper / _decTaxsaleper * 100
                        Else
                            DrBill.Item("Sgstper") = 0
                        End If


                        DrBill.Item("ChTax") = DTbilldtdetails.Rows(rowct).Item("Bdn_Tottaxch").ToString
                        DrBill.Item("CrTax") = DTbilldtdetails.Rows(rowct).Item("Bdn_Tottaxcr").ToString
                        DrBill.Item("SgstCh") = DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplit1ch").ToString
                        DrBill.Item("SgstCr") = DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplit1cr").ToString
                        DrBill.Item("CgstCh") = DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplit2ch").ToString
                        DrBill.Item("CgstCr") = DTbilldtdetails.Rows(rowct).Item("Bdn_Taxsplit2cr").ToString
                        DrBill.Item("AllowZeroRate") = DTbilldtdetails.Rows(rowct).Item("Allowzerorate").ToString
                        DrBill.Item("ReqQty") = 0
                        DrBill.Item("SchemeDisc%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Disc").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        DrBill.Item("Minrate") = DTbilldtdetails.Rows(rowct).Item("Minrate").ToString
                        DrBill.Item("Maxrate") = DTbilldtdetails.Rows(rowct).Item("Maxrate").ToString
                        DrBill.Item("SchemeDisc%") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Disc").ToString, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        DrBill.Item("Minrate") = DTbilldtdetails.Rows(rowct).Item("Minrate").ToString
                        DrBill.Item("Maxrate") = DTbilldtdetails.Rows(rowct).Item("Maxrate").ToString
                        DrBill.Item("Orgrate") = DrBill.Item("Rate")
                        DrBill.Item("Cessper") = DTbilldtdetails.Rows(rowct).Item("Bdn_Cessper").ToString
                        DrBill.Item("CessAmt") = FormatNumber(DTbilldtdetails.Rows(rowct).Item("Bdn_Totcess").ToString, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                        DrBill.Item("ChCess") = DTbilldtdetails.Rows(rowct).Item("Bdn_Totcessch").ToString
                        DrBill.Item("CrCess") = DTbilldtdetails.Rows(rowct).Item("Bdn_Totcesscr").ToString
                        ' dt.Rows.Count is read before this row is added, so for rowct 2 it is 2
                        ' and ItemSlno becomes 4.
                        DrBill.Item("ItemSlno") = dt.Rows.Count + 2
                    End If
                    ' hfdmcslno is cleared on every pass, so it is empty once the loop ends,
                    ' whatever it held on entry.
                    hfdmcslno.Value = ""
                    dt.Rows.Add(DrBill)
                    ' AcceptChanges after each Add leaves every row in the Unchanged state, so the
                    ' bound table carries no pending-insert row states.
                    dt.AcceptChanges()
                Next

                ' All header fields come from row 0. hidPatientID mirrors txtPatientID, and the
                ' same patient number feeds hdptno and the AdvanceView and admitted-status calls
                ' further down.
                txtPatientID.Value = DTbilldtdetails.Rows(0).Item("PT_NO").ToString
                hidPatientID.Value = txtPatientID.Value
                txtPatientName.Value = DTbilldtdetails.Rows(0).Item("PTC_NAME").ToString
                txtSalutation.Value = DTbilldtdetails.Rows(0).Item("SAC_ALIAS").ToString
                hidSalutation.Value = DTbilldtdetails.Rows(0).Item("SA_CODE").ToString
                txtPatientName.Value = DTbilldtdetails.Rows(0).Item("PTC_NAME").ToString
                txtAddress1.Value = DTbilldtdetails.Rows(0).Item("BMC_LOADD1").ToString
                txtAddress2.Value = DTbilldtdetails.Rows(0).Item("BMC_LOADD2").ToString
                txtMobile.Value = DTbilldtdetails.Rows(0).Item("BMC_MOBILENO").ToString
                ' SelectedValue is set straight from PTC_SEX. A code missing from the list's items
                ' makes the setter throw, which ends the load in the Catch block.
                cmbGender.SelectedValue = (DTbilldtdetails.Rows(0).Item("PTC_SEX").ToString)
                txtAge.Value = DTbilldtdetails.Rows(0).Item("PTN_YEARAGE").ToString
                txtMonths.Value = DTbilldtdetails.Rows(0).Item("PTN_MONTHAGE").ToString
                txtDays.Value = DTbilldtdetails.Rows(0).Item("PTN_DAYAGE").ToString
                txtNationality.Value = DTbilldtdetails.Rows(0).Item("BMC_NATIONALITY").ToString
                hidNationality.Value = DTbilldtdetails.Rows(0).Item("BMC_NATIONALITY").ToString
                txtPatientType.Value = DTbilldtdetails.Rows(0).Item("PTC_DESC").ToString
                hidPatientType.Value = DTbilldtdetails.Rows(0).Item("BMC_PTCODE").ToString
                txtCustomer.Value = DTbilldtdetails.Rows(0).Item("CUC_NAME").ToString
                hidCustCode.Value = DTbilldtdetails.Rows(0).Item("CU_CODE").ToString
                txtRefDoctor.Value = DTbilldtdetails.Rows(0).Item("refDOC_NAME").ToString
                hidRefDoctor.Value = DTbilldtdetails.Rows(0).Item("BMC_DOCODE").ToString
                txtRefHospital.Value = DTbilldtdetails.Rows(0).Item("Rhc_Desc").ToString
                hidRefHospital.Value = DTbilldtdetails.Rows(0).Item("Rh_Code").ToString
                txtPackage.Value = DTbilldtdetails.Rows(0).Item("PKC_DESC").ToString
                hidPackage.Value = DTbilldtdetails.Rows(0).Item("PK_CODE").ToString.Trim
                txtRemarks.Value = DTbilldtdetails.Rows(0).Item("BMC_REMARKS").ToString
                ' The customer fields are written a second time with DBNull mapped to an empty
                ' string. For payment type M they are overwritten again below with CMT_DESC and
                ' CMT_CODE.
                txtCustomer.Value = IIf(IsDBNull(DTbilldtdetails.Rows(0).Item("CUC_NAME")) = True, "", DTbilldtdetails.Rows(0).Item("CUC_NAME"))
                hidCustCode.Value = IIf(IsDBNull(DTbilldtdetails.Rows(0).Item("CU_CODE")) = True, "", DTbilldtdetails.Rows(0).Item("CU_CODE"))
                ' The summary labels show the co-pay and deduction totals from all copied lines,
                ' formatted to decimalCount places without grouping. For example, lines with
                ' co-pay 10.50 and 4.25 give 14.75.
                lblCoPayment.InnerText = FormatNumber(totcopayamt, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                lblDuduct.InnerText = FormatNumber(totdeduct, decimalCount, TriState.UseDefault, TriState.UseDefault, TriState.False)
                txtEmail.Value = DTbilldtdetails.Rows(0).Item("BMC_EMAIL").ToString

                '------Staff Credit----
                Dim _staffCr As String = CStr(If(IsDBNull(DTbilldtdetails.Rows(0).Item("Bmc_Staffcredit")), "N", DTbilldtdetails.Rows(0).Item("Bmc_Staffcredit")))
                ' Staff credit is restored only when Bmc_Staffcredit is Y and an employee code is
                ' present. Otherwise chkStaff, txtStaff and hidStaff keep the values they had
                ' before.
                Dim bmcEmpcode As String = CStr(If(IsDBNull(DTbilldtdetails.Rows(0).Item("Bmc_Empcode")), "", DTbilldtdetails.Rows(0).Item("Bmc_Empcode")))
                If _staffCr = "Y" And bmcEmpcode <> "" Then
                    chkStaff.Checked = True
                    txtStaff.Value = CStr(If(IsDBNull(DTbilldtdetails.Rows(0).Item("EmpName")), "N", DTbilldtdetails.Rows(0).Item("EmpName")))
                    hidStaff.Value = bmcEmpcode
                End If
                '--------------------


                If DTbilldtdetails.Rows(0).Item("BMC_IPOP").ToString = "I" Then
                    ' For an IP source bill the admission is re-checked by IP_NO. A blank
                    ' Ipc_Status, or no row at all, keeps the copy in IP mode and restores the IP
                    ' number and bed. Any non-blank status switches it to OP and clears the bed
                    ' label.
                    Dim billfndtls As DataTable
                    billfndtls = bl_billing.CheckDischargeStatus(DTbilldtdetails.Rows(0).Item("IP_NO").ToString)
                    If (billfndtls.Rows.Count > 0) Then
                        admitstatus = billfndtls.Rows(0).Item("Ipc_Status").ToString()
                    End If
                    If (admitstatus = "") Then
                        lblBillMode.InnerText = "IP"
                        hdipno.Value = DTbilldtdetails.Rows(0).Item("IP_NO").ToString
                        lblBedNumber.InnerText = DTbilldtdetails.Rows(0).Item("BDC_NO").ToString
                        hfbdcode.Value = DTbilldtdetails.Rows(0).Item("BD_NO").ToString
                    Else
                        lblBillMode.InnerText = "OP"
                        lblBedNumber.InnerText = ""
                    End If
                Else
                    lblBillMode.InnerText = "OP"
                    lblBedNumber.InnerText = ""
                End If
                ' hdptype records the mode chosen above. The OP checks further down read
                ' lblBillMode, which now holds the same value.
                hdptype.Value = lblBillMode.InnerText
                hdptno.Value = DTbilldtdetails.Rows(0).Item("PT_NO").ToString

                txtDoctor.Value = DTbilldtdetails.Rows(0).Item("DOC_NAME").ToString
                hidDocCode.Value = DTbilldtdetails.Rows(0).Item("DO_CODE").ToString
                If (DTbilldtdetails.Rows(0).Item("BMC_CACR").ToString.Trim = "R") Then
                    If hfCreditType.Value = "Y" Then
                        ddlBill.SelectedValue = "R"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                ElseIf (DTbilldtdetails.Rows(0).Item("BMC_CACR").ToString.Trim = "C") Then
                    If hfCashType.Value = "Y" Then
                        ddlBill.SelectedValue = "C"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                ElseIf (DTbilldtdetails.Rows(0).Item("BMC_CACR").ToString.Trim = "M") Then
                    If hfCompliType.Value = "Y" Then
                        ddlBill.SelectedValue = "M"
                        ' For M the customer field is relabelled, enabled and marked Mandatory. It
                        ' is then filled from CMT_DESC and CMT_CODE instead of the customer
                        ' columns, with nulls as empty strings.
                        lblCustomer.Text = "Compli.Type"
                        txtCustomer.Disabled = False
                        txtCustomer.Attributes.Add("class", "Mandatory")
                        txtCustomer.Value = IIf(IsDBNull(DTbilldtdetails.Rows(0).Item("CMT_DESC")) = True, "", DTbilldtdetails.Rows(0).Item("CMT_DESC"))
                        hidCustCode.Value = IIf(IsDBNull(DTbilldtdetails.Rows(0).Item("CMT_CODE")) = True, "", DTbilldtdetails.Rows(0).Item("CMT_CODE"))
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                ElseIf (DTbilldtdetails.Rows(0).Item("BMC_CACR").ToString.Trim = "I") Then
                    Dim billfndtls As DataTable
                    billfndtls = bl_billing.CheckDischargeStatus(DTbilldtdetails.Rows(0).Item("IP_NO").ToString)
                    If (billfndtls.Rows.Count > 0) Then
                        admitstatus = billfndtls.Rows(0).Item("Ipc_Status").ToString()
                    End If
                    If (admitstatus <> "") Then
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    ElseIf hfIpcredittype.Value = "Y" And admitstatus = "" Then
                        ddlBill.SelectedValue = "I"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                ElseIf (DTbilldtdetails.Rows(0).Item("BMC_CACR").ToString.Trim = "O") Then
                    If hfOpCredit.Value = "Y" Then
                        ddlBill.SelectedValue = "O"
                    Else
                        ddlBill.SelectedIndex = 0
                        ddlBill.Enabled = True
                    End If
                End If
                ' The insurance serial number is set only after the grid rows are built (the
                ' loop above reads the bill's own).
                hidinsslno.Value = DTbilldtdetails.Rows(0).Item("ins_slno").ToString
                ' Both insurance hidden fields take the bill's ins_slno; a null value becomes an
                ' empty string.
                hfinsslno.Value = DTbilldtdetails.Rows(0).Item("ins_slno").ToString
                ' A non-blank scheme code from the source bill ticks chkScheme and shows the
                ' scheme's description.
                If (hfSchemeCode.Value <> "") Then
                    chkScheme.Checked = True
                    txtScheme.Value = DTbilldtdetails.Rows(0).Item("scc_desc").ToString
                End If
                ' The patient-number checks in R mode run only for OP copies. Results 3, 4, 5 and
                ' 7 each show their own message, and any other result shows nothing.
                If lblBillMode.InnerText <> "IP" Then
                    Dim result As Integer = OnPatientNumberEntry("R")
                    If (result = 3) Then
                        ' The doctor name goes through JavaScriptStringEncode, so quotes or
                        ' backslashes in it cannot break the single-quoted script string.
                        _genfun.RunScript(Me, "ShowError('Warning','No visit for the doctor " & HttpUtility.JavaScriptStringEncode(txtDoctor.Value) & "');", False)
                    ElseIf (result = 4) Then
                        _genfun.RunScript(Me, "ShowError('Warning','Already billed for the doctor " & HttpUtility.JavaScriptStringEncode(txtDoctor.Value) & "');", False)
                    ElseIf (result = 5) Then
                        _genfun.RunScript(Me, "ShowError('Warning','OP final bill prepared/started preparation against doctor " & HttpUtility.JavaScriptStringEncode(txtDoctor.Value) & "');", False)

                    ElseIf (result = 7) Then
                        Dim visitDate As DateTime
                        ' For result 7, hidVisitDate is parsed as dd/MM/yyyy and the prompt offers
                        ' the visit one day earlier: a visit on day D asks to continue with day D
                        ' minus one.
                        _genfun.ConvertToDate(hidVisitDate.Value, visitDate, "dd/MM/yyyy")

                        ' Dates are written with the invariant culture, so the slash separators in
                        ' the message do not depend on the server culture.
                        _genfun.RunScript(Me, "$('#divConfVisit').text('No open visit found on " & visitDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & ", Do you want to continue with the visit on " & visitDate.AddDays(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "');", False)
                        ' ShowVisitConfirmation receives the same earlier date that the message
                        ' shows.
                        _genfun.RunScript(Me, "ShowVisitConfirmation('" & visitDate.AddDays(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "');", False)


                    End If
                End If
                ' The repeater is bound only after every row is built, so it shows the whole
                ' copied bill at once.
                RptProcedReq.DataSource = dt
                RptProcedReq.DataBind()
                ' OnPatientNumberEntry runs again with an empty mode after binding, for IP and OP
                ' copies alike, and its result is discarded.
                OnPatientNumberEntry("")
                ' The bill date label's text is parsed as dd/MM/yyyy into billDate.
                _genfun.ConvertToDate(lblBillDate.InnerText, billDate, "dd/MM/yyyy")
                ' AdvanceView uses the restored patient number and the session's HoCode. If the
                ' session has no HoCode, ToString throws and the Catch block ends the load.
                AdvanceView(0, txtPatientID.Value, Session("HoCode").ToString)

                Dim pAdStatus As String = ""
                ' pAdStatus is consulted only by the Prod R branch for OP source bills.
                pAdStatus = _billingBLL.CheckPatientAdmittedStatus(txtPatientID.Value)

                ' When the request's Prod value is R, an IP source bill whose discharge check
                ' returned a non-blank status replays the payment-type change handler. An OP
                ' source bill whose patient admitted status is anything but N replays the search
                ' button handler. Every other case recalculates the summary directly. Request
                ' looks the key up across the query string, form, cookies and server variables.
                If Request("Prod") = "R" And DTbilldtdetails.Rows(0).Item("BMC_IPOP").ToString = "I" And admitstatus <> "" Then
                    ddlBill_SelectedIndexChanged(dSender, DE)
                ElseIf Request("Prod") = "R" And DTbilldtdetails.Rows(0).Item("BMC_IPOP").ToString = "O" And pAdStatus <> "N" Then
                    btSearch_ServerClick(dSender, DE)
                Else
                    CalculateSummaryAmount()
                End If


            End If
        Catch ex As Exception
            ' Any exception is logged with the method name, message and raw URL, then swallowed.
            ' The page still renders with whatever fields were set before the failure, and the
            ' grid stays unbound if the failure came before binding.
            _genfun.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region

End Class
