Imports System.Data
Imports System.Data.SqlClient
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer
Imports System.Data.Common
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Drawing
Imports System.Linq
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core

Partial Public Class BL_Billing
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Server-side handles for markup controls on the billing page. The HtmlInputHidden fields
    ''' carry values such as the mode, tax flags and cancel rights between the browser and each
    ''' postback, and DisableControlsOnLoad reads them to decide control states.
    ''' </summary>
    Protected WithEvents DivRightCloseButton As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hidMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTaxReqd As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidTaxchange As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdncancelRights As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Title As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdipno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents btnAdvance As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents btnDiscount As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents btnCommonProcedure As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents hidPrslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtPackage As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidPackage As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtRemarks As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtSalutation As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtPatientName As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAddress1 As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtAddress2 As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents cmbGender As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtAge As Global.System.Web.UI.HtmlControls.HtmlInputText

#Region "Free Code"
    ''' <summary>
    ''' Sets which controls are enabled or visible from the query string (from, Cmodule, module,
    ''' Pt_No, Prod) and from hidden-field values. Some settings change server controls directly;
    ''' others go to the browser as jQuery through _genfun.RunScript and take effect only after the
    ''' page loads there. Later blocks override earlier ones, so order matters: txtPatientID and
    ''' btCancel, for instance, are set several times and the last matching block wins.
    ''' </summary>
    Public Sub DisableControlsOnLoad()

        ' Used only for the discharge-status lookup further down.
        Dim objBillBll As New Cylaza.Mediware.CAS.Domain.BillingBLL
        If Request("from") = "op" Then
            _genfun.RunScript(Me, "disablecontrols();", True)
            btnPrint.Visible = False
            btnSearchPatient.Visible = False
            txtPatientID.Disabled = True
        End If
        If Request("Cmodule") = "NS" Then
            txtPatientID.Disabled = True
            btnlnkdpatient.Enabled = False
            hdnDuplicateSaveBool.Value = ""
            _genfun.RunScript(Me, " $('#Title').html('Billing');", True)
        End If
        ' A pending duplicate item clears the duplicate-save flag, as the NS module does.
        If hdnDuplicateItem.Value = "Y" Then
            hdnDuplicateSaveBool.Value = ""
        End If
        If Request("from") = "PedingProcedures" Then
            btnSearchPatient.Visible = False
        End If


        ' Patient ID is locked for RD only when a patient number arrived in the query string;
        ' without Pt_No it stays editable.
        If (Request("Cmodule") = "RD" Or Request("module") = "RD") AndAlso Request("Pt_No") <> "" Then
            txtPatientID.Disabled = True

        End If
        ' disbill takes precedence over NS here. The cancel button is hidden along with print and
        ' close, and comes back only when hdncancelRights is Y.
        If Request("from") = "disbill" Then
            ddlBill.Enabled = False
            txtPatientID.Disabled = True
            btnlnkdpatient.Visible = False
            btnSearchPatient.Visible = False
            btnPrint.Visible = False
            btCancel.Visible = False
            CloseButton.Visible = False
            btCancel.Visible = False
            hdnDuplicateSaveBool.Value = ""
            If hdncancelRights.Value = "Y" Then
                btCancel.Visible = True
            End If
        ElseIf Request("Cmodule") = "NS" Or Request("module") = "NS" Then
            hdnDuplicateSaveBool.Value = ""
            _genfun.RunScript(Me, " $('#Title').html('Billing');", True)
            btnlnkdpatient.Enabled = False
        Else
            ' Any caller that is neither disbill nor NS gets this title, and the close button and
            ' title are made visible.
            _genfun.RunScript(Me, " $('#Title').html('Lab and General Billing');", True)
            _genfun.RunScript(Me, "$('#DivRightCloseButton').css('display','block');", False)
            _genfun.RunScript(Me, "$('#Title').css('display','block');", True)
        End If

        ' Loop index for the line repeater in the hfopcslno block below.
        Dim j As Integer
        ' Nothing runs for an OP call with a split bill; every other case runs
        ' DisableInsuredCheckedStatus in the browser.
        If Request("from") = "op" And hfSplitBill.Value = "Y" Then

        Else
            _genfun.RunScript(Me, "DisableInsuredCheckedStatus(); ", False)
        End If
        ' For bill types C and M the co-payment fields are hidden and the selected insurance
        ' serial is cleared. At a diagnostic centre the insurance button and the insured
        ' checkboxes are also disabled.
        If ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Then
            _genfun.RunScript(Me, "$('.CopayClass').hide();", True)
            hidinsslno.Value = ""
            If hdnDiagnosticCenter.Value = "Y" Then
                _genfun.RunScript(Me, "$('#btnInsurance').css('visibility','hidden');", True)
                _genfun.RunScript(Me, "$('input.chkInsrd').attr('disabled','disabled');$('input.Instxt').attr('disabled','disabled');", True)
                _genfun.RunScript(Me, "$('#RptAddItems_chkpk').attr('disabled','disabled');$('#RptAddItems_chkInsured').attr('disabled','disabled');", True)
            End If
        Else
            ' When there is an insurance serial, hfcopabased picks which single co-payment panel
            ' shows; any other value leaves the panels as the markup rendered them.
            If hfinsslno.Value <> "" Then
                If hfcopabased.Value = "N" Then 'Copay on Net Amount 
                    _genfun.RunScript(Me, "$('#DivCopayNet').show(); $('#DivCopayGross').hide();$('#DivDiscountAftCopay').hide();", True)
                ElseIf hfcopabased.Value = "G" Then 'Copay on Gross Amount 
                    _genfun.RunScript(Me, "$('#DivCopayGross').show(); $('#DivCopayNet').hide();$('#DivDiscountAftCopay').hide();", True)
                ElseIf hfcopabased.Value = "D" Then  'Copay on Discounted Amount 
                    _genfun.RunScript(Me, "$('#DivDiscountAftCopay').show(); $('#DivCopayNet').hide();$('#DivCopayGross').hide();", True)
                End If
            End If

        End If

        ' Coming back from print re-opens the patient ID even if an earlier block locked it.
        If Request("from") = "Print" Then
            txtPatientID.Disabled = False
            If Request("module") = "NS" Or Request("Cmodule") = "NS" Then
                Title.Visible = False
            Else
                Title.Visible = True
            End If
        End If

        If lblBillMode.InnerText = "IP" Then
            If ddlBill.SelectedValue = "O" Then
                If hfIpcredittype.Value = "Y" Then
                    ddlBill.SelectedValue = "I"
                Else
                    ddlBill.SelectedIndex = 0
                    ddlBill.Enabled = True
                End If
            End If
        End If

        ' Tax boxes are editable only when tax is required and hidTaxchange holds exactly
        ' lower-case yes, because the comparison is case-sensitive.
        If hidTaxReqd.Value = "Y" And hidTaxchange.Value = "yes" Then
            _genfun.RunScript(Me, "$('input.Taxtxt').removeAttr('disabled');", True)
        Else
            _genfun.RunScript(Me, "$('input.Taxtxt').attr('disabled','disabled');", True)
        End If
        ' A saved bill (hdbmcslno set) or mode R locks common procedures, the package and the bill
        ' type, and hides hold and unhold; mode R then re-opens some of these.
        If hdbmcslno.Value <> "" Or hidMode.Value = "R" Then
            btnCommonProcedure.Disabled = True
            ddlBill.Enabled = False
            btnAdvance.Visible = True
            btnHold.Visible = False
            btnUnhold.Visible = False
            txtPackage.Disabled = True

            ' In mode R the patient ID stays editable except for NS and RD calls. A saved bill
            ' outside mode R always has its patient ID locked.
            If hidMode.Value = "R" Then
                ddlBill.Enabled = True
                btnAdvance.Visible = True
                btnHold.Visible = True
                If Request("Cmodule") = "NS" Or Request("module") = "NS" Or Request("Cmodule") = "RD" Or Request("module") = "RD" Then
                    txtPatientID.Disabled = True
                Else
                    txtPatientID.Disabled = False
                End If
            Else
                txtPatientID.Disabled = True
            End If

            If Request("from") = "op" Then
                _genfun.RunScript(Me, "$('#btnSearchPatient').attr('disabled',true);", True)
            End If

            ' A cancelled (C) or partial bill cannot be saved, advanced or discounted. Cancel and
            ' print are switched off only for C, so a partial bill can still be cancelled and
            ' printed.
            If hfIsCancelled.Value = "C" Or lblPartial.Visible = True Then
                btnAdvance.Disabled = True
                btSave.Enabled = False
                btnDiscount.Disabled = True
                If hfIsCancelled.Value = "C" Then
                    btCancel.Enabled = False
                    btnPrint.Enabled = False
                End If
                _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled', 'disabled');", True)
                _genfun.RunScript(Me, "disablecontrols();$('#txtPackage').attr('disabled', 'disabled');", True)
            End If

        Else
            btnAdvance.Visible = True
        End If
        ' With neither an insurance serial nor a scheme code, per-line insurance inputs are
        ' disabled in the browser.
        If hfinsslno.Value = "" And hfSchemeCode.Value = "" Then 'Disable functionality of insurance and scheme settings
            _genfun.RunScript(Me, "$('input.chkItem').attr('disabled','disabled');$('input.Instxt').attr('disabled','disabled');$('input.InsFoottxt').attr('disabled','disabled');", True)
            _genfun.RunScript(Me, "$('#RptProcedReq_chkpk').attr('disabled','disabled');$('#RptProcedReq_chkInsured').attr('disabled','disabled');", True)
        Else
            ' In this branch the condition always holds. Types C and M also disable per-line
            ' insurance, and the package checkbox is disabled whenever an insurance or a scheme is
            ' set.
            If hfinsslno.Value <> "" Or hfSchemeCode.Value <> "" Then
                If ddlBill.SelectedValue = "C" Or ddlBill.SelectedValue = "M" Then
                    _genfun.RunScript(Me, "$('input.chkItem').attr('disabled','disabled');$('input.Instxt').attr('disabled','disabled');$('input.InsFoottxt').attr('disabled','disabled');", True)
                    _genfun.RunScript(Me, "$('#RptProcedReq_chkInsured').attr('disabled','disabled');", True)
                End If
                _genfun.RunScript(Me, "$('#RptProcedReq_chkpk').attr('disabled','disabled');", True)
            End If

        End If

        ' The insurance image is shown only when an insurance serial exists and the type is not C.
        ' Switching an insured bill to C also drops the scheme tick and text.
        If hfinsslno.Value <> "" And ddlBill.SelectedValue <> "C" Then
            _genfun.RunScript(Me, "$('#imgInsurance').removeAttr('style');", True)
            _genfun.RunScript(Me, "$('#imgInsurance').attr('style','padding: 0px;cursor: pointer;visibility:visible');", True)
        Else
            _genfun.RunScript(Me, "$('#imgInsurance').removeAttr('style');", True)
            _genfun.RunScript(Me, "$('#imgInsurance').attr('style','padding: 0px;cursor: pointer;visibility:hidden');", True)
            If ddlBill.SelectedValue = "C" And hfinsslno.Value <> "" Then
                chkScheme.Checked = False
                txtScheme.Value = ""
            End If
        End If
        ' hidnameedit Y unlocks patient details only for OP bills, and N locks them in any mode.
        ' Any other value leaves them as set before.
        If txtPatientID.Value <> "" Then

            If hidnameedit.Value = "Y" And lblBillMode.InnerText = "OP" Then
                txtSalutation.Disabled = False
                txtPatientName.Disabled = False
                txtAddress1.Disabled = False
                txtAddress2.Disabled = False
                txtAge.Disabled = False
                cmbGender.Enabled = True

            ElseIf hidnameedit.Value = "N" Then
                txtSalutation.Disabled = True
                txtPatientName.Disabled = True
                txtAddress1.Disabled = True
                txtAddress2.Disabled = True
                txtAge.Disabled = True
                cmbGender.Enabled = False
            End If
        End If
        ' LR calls get a read-only bill with no New button.
        If Request("module") = "LR" Or Request("Cmodule") = "LR" Then
            EnableEditting(False)
            btNew.Visible = False
        End If

        ' The closure-request checkbox appears only for a bill that has hidPrslno but is not yet
        ' saved.
        If hidPrslno.Value <> "" And hdbmcslno.Value = "" Then
            chkClsReq.Visible = True
            _genfun.RunScript(Me, "$('#lblForClsReq').show();", True)
        Else
            chkClsReq.Visible = False
        End If

        '*****FOR CANCEL PROCESS SAVE BUTTON SETTING*******
        If hdbmcslno.Value <> "" And hidPackage.Value <> "" Then
            ' A package bill that also has an OP serial is locked for saving and item edits. In
            ' either case cancel stays available while header fields, discount and tax boxes are
            ' locked in the browser.
            If hfopcslno.Value.Length > 0 Then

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
            txtDoctor.Disabled = True
        End If

        ' For callers other than disbill, a bill with hfdmcslno is made read-only. So is an IP
        ' patient whose discharge row has any non-empty Ipc_Status, unless Prod is R; Prod R
        ' exempts only the IP case.
        If (Request("from") <> "disbill") Then

            Dim viewstat As String = ""
            If hfdmcslno.Value <> "" Then
                _genfun.RunScript(Me, "$('#btSave').attr('disabled',true);", True)
                _genfun.RunScript(Me, "$('#btCancel').attr('disabled',true);", True)
                _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled', 'disabled');", True)
                _genfun.RunScript(Me, "disablecontrols();", True)
            ElseIf hdipno.Value <> "" Then
                Dim dtDisStatus As DataTable
                dtDisStatus = objBillBll.CheckDischargeStatus(hdipno.Value)
                ' No status row leaves viewstat empty, so the bill stays editable.
                If dtDisStatus.Rows.Count > 0 Then
                    viewstat = dtDisStatus.Rows(0).Item("Ipc_Status").ToString
                End If
                If viewstat <> "" And Request("Prod") <> "R" Then
                    _genfun.RunScript(Me, "$('#btSave').attr('disabled',true);", True)
                    _genfun.RunScript(Me, "$('#btCancel').attr('disabled',true);", True)
                    _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled', 'disabled');", True)
                    _genfun.RunScript(Me, "disablecontrols();", True)
                End If
            End If
        End If
        ' Outside the OP caller an OP serial makes the bill read-only. From OP, only lines whose
        ' hidprOpcSlno differs from hfopcslno get their amount boxes disabled, so lines of that OP
        ' serial stay editable. With a split bill every line's insured checkbox is locked.
        If hfopcslno.Value <> "" Then
            If Request("from") <> "op" Then
                _genfun.RunScript(Me, "$('#btSave').attr('disabled',true);", True)
                _genfun.RunScript(Me, "$('#btCancel').attr('disabled',true);", True)
                _genfun.RunScript(Me, "$('#tbl1item * ').attr('disabled', 'disabled');", True)
                _genfun.RunScript(Me, "disablecontrols();", True)
            Else

                _genfun.RunScript(Me, "$('#RptProcedReq_TxtCategoryList').attr('disabled','disabled');", True)
                _genfun.RunScript(Me, "$('#RptProcedReq_TxtProcedurelist').attr('disabled','disabled');", True)
                _genfun.RunScript(Me, "$('#RptProcedReq_txtLab').attr('disabled','disabled');", True)
                btDelete.Enabled = False
                btCancel.Visible = False
                btSave.Enabled = True
                btnSearchPatient.Enabled = False
                btnlnkdpatient.Enabled = False
                _genfun.RunScript(Me, "$('#txtPackage').attr('disabled','disabled');", True)
                For j = 0 To RptProcedReq.Items.Count - 1

                    If hfopcslno.Value <> DirectCast(RptProcedReq.Items(j).FindControl("hidprOpcSlno"), HtmlInputHidden).Value Then

                        ' Set as an HTML attribute, so it is rendered with the page and does not
                        ' wait for browser scripts.
                        DirectCast(RptProcedReq.Items(j).FindControl("lblunits"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        DirectCast(RptProcedReq.Items(j).FindControl("lblRate"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        DirectCast(RptProcedReq.Items(j).FindControl("lblDiscPercentage"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        DirectCast(RptProcedReq.Items(j).FindControl("lbldedperc"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        DirectCast(RptProcedReq.Items(j).FindControl("lblCopayperc"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        DirectCast(RptProcedReq.Items(j).FindControl("lbldiscamt"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        DirectCast(RptProcedReq.Items(j).FindControl("lblDeduct"), HtmlInputText).Attributes.Add("disabled", "disabled")
                        DirectCast(RptProcedReq.Items(j).FindControl("lblcopayamt"), HtmlInputText).Attributes.Add("disabled", "disabled")

                    End If
                    If hfSplitBill.Value = "Y" Then
                        Dim CheckINS As HtmlInputCheckBox = DirectCast(RptProcedReq.Items(j).FindControl("chkInsured"), HtmlInputCheckBox)
                        CheckINS.Disabled = True
                    End If
                Next

            End If
        End If
        ' The last control in the repeater's collection is its last item, the footer when a footer
        ' template exists, and FindControl from its first child resolves within that item. This
        ' needs at least one item in the repeater, or the index becomes -1.
        Dim myitem As System.Web.UI.Control = RptProcedReq.Controls(RptProcedReq.Controls.Count - 1).Controls(0)
        ' The category box is enabled for alias modes A and C, or for N with hidcatselectstatatus
        ' Y; every other combination disables it.
        If hidaliasbased.Value = "A" Or hidaliasbased.Value = "C" Then

            CType(myitem.FindControl("TxtCategoryList"), HtmlInputText).Disabled = False

        Else
            If hidcatselectstatatus.Value = "Y" And hidaliasbased.Value = "N" Then
                CType(myitem.FindControl("TxtCategoryList"), HtmlInputText).Disabled = False
            ElseIf hidcatselectstatatus.Value = "N" And hidaliasbased.Value = "N" Then
                CType(myitem.FindControl("TxtCategoryList"), HtmlInputText).Disabled = True
            Else
                CType(myitem.FindControl("TxtCategoryList"), HtmlInputText).Disabled = True
            End If
        End If
        myitem = Nothing

        ' Runs last, so a bill locked by another user, or a failed lock lookup, disables save and
        ' cancel whatever the blocks above enabled.
        If CheckLock(hdbmcslno.Value) = False Then
            btSave.Enabled = False
            btCancel.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' False when saved bill bmcslno is locked by another user, whose bill may then be neither
    ''' saved nor cancelled here. A new bill (no bmcslno) is never locked.
    ''' </summary>
    Private Function CheckLock(ByVal bmcslno As String) As Boolean
        Try
            ' An empty serial is a new bill, and a new bill is never locked.
            If bmcslno = "" Then Return True
            Dim dtLock As DataTable = _billingBLL.GetBillLock(bmcslno)
            ' No lock row, or a lock held by the current userCode, allows editing; a row whose
            ' US_CODE belongs to another user returns False.
            Return dtLock.Rows.Count = 0 OrElse dtLock.Rows(0)("US_CODE").ToString = userCode
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' A failed lookup counts as locked, so save and cancel are disabled rather than left
            ' open.
            Return False
        End Try
    End Function
#End Region

End Class
