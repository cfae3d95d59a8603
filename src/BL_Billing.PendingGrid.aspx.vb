' Code-behind for a billing page that lists pending procedures in a grid and sets the bill type
' once they are selected. Row binding hides the first column, colours rows marked "H" red and
' pre-ticks each row's checkbox. Paging re-runs SearchPatient with the patient number and type
' kept in hidden fields. The select button loads the procedure list, closes the dialog and chooses
' the bill type from the hidden scheme, credit-type and payment-type fields. Every handler logs
' exceptions through _genfun instead of rethrowing them.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Reflection
Imports System.Drawing
Imports System.Web
Imports CylazaFx40.Sysatro.CAS.SqlDataLayer
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI.HtmlControls
Imports System.Web.Hosting
Imports System.IO
Imports System.Web.Services
Partial Public Class BL_Billing
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared helper for client scripts and the log file. All three handlers write to the log
    ''' through it when they fail.
    ''' </summary>
    Dim _genfun As New GenFunction
    Dim _billingBLL As New BillingBLL
    Dim billBLL As New BillingBLL
    Dim decimalCount As Integer = 2
    Dim counterCode As String = ""
    Dim oucode As String = ""
    Dim ipno As String = ""
    Dim userCode As String = ""
    Dim FinYr As String = ""
    Protected Timeval As String = ""
    Dim dSender As Object
    Dim DE As EventArgs = EventArgs.Empty

    Protected WithEvents ddlBill As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblBillMode As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Hidden inputs that carry the patient type and number across postbacks, so that paging can
    ''' repeat the same search.
    ''' </summary>
    Protected WithEvents hdptype As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdptno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfSchemeCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfinsslno As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hfIpcredittype As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    ''' <summary>
    ''' Emits a client script through _genfun.
    ''' </summary>
    Private Sub RunScript(ByVal script As String, ByVal onReady As Boolean)
        ' When onReady is True, the script is meant to run once the page is ready rather than
        ' straight away.
        _genfun.RunScript(Me, script, onReady)
    End Sub

    Protected Sub grdproced_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles grdproced.RowDataBound
        Try
            Dim varchkcheck As CheckBox
            Dim varlblprsl As Label
            ' The first cell holds a marker and is hidden on header and data rows alike. A data
            ' row whose marker reads "H" is shown in red.
            If e.Row.RowType = DataControlRowType.DataRow Or e.Row.RowType = DataControlRowType.Header Then
                If e.Row.Cells(0).Text = "H" Then
                    e.Row.ForeColor = Color.Red
                End If
                e.Row.Cells(0).Visible = False
            End If
            If e.Row.RowType = DataControlRowType.DataRow Then

                ' Every data row's checkbox starts ticked, so each listed procedure is selected by
                ' default.
                varchkcheck = DirectCast(e.Row.FindControl("chkcheck"), CheckBox)
                varchkcheck.Checked = True

                If (DirectCast(e.Row.FindControl("chkcheck"), CheckBox)).Checked = True Then
                    varlblprsl = DirectCast(e.Row.FindControl("lblprsl"), Label)
                End If
            End If
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " + MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Protected Sub grdproced_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdproced.PageIndexChanging
        Try
            ' The new page index has to be set before SearchPatient rebinds the grid. Otherwise
            ' the grid shows the old page again.
            grdproced.PageIndex = e.NewPageIndex
            SearchPatient(hdptno.Value, hdptype.Value)
        Catch ex As System.Exception
            _genfun.AddToLogFile("Method : " + MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Protected Sub btSelect_ServerClick(sender As Object, e As EventArgs) Handles btSelect.ServerClick
        Try
            chkClsReq.Visible = True
            RunScript("$('#lblForClsReq').removeAttr('style');", False)
            ' The procedure list is loaded first. The dialog is then closed and the editing
            ' controls are disabled on the client.
            LoadProcedureList(Nothing)
            RunScript(" $('#Divproced').dialog('close');", False)
            _genfun.RunScript(Me, "DisablecontrolsWhileEditting();", True)
            ' Bill type selection is skipped completely when the request's "from" value is "op".
            If Request("from") <> "op" Then
                If hfSchemeCode.Value <> "" Then
                    ' In IP mode, hfIpcredittype must be "Y" to pick bill type "I". Any other
                    ' value shows a warning and exits early. In that case the hold buttons are not
                    ' swapped and DisableControlsOnLoad is not called.
                    If lblBillMode.InnerText = "IP" Then
                        If hfIpcredittype.Value = "Y" Then
                            ddlBill.SelectedValue = "I"

                        Else
                            _genfun.RunScript(Me, "ShowError('Warning','Inpatient Bill type mode is not set in the parameter');", False)
                            Exit Sub
                        End If
                    Else
                        ' Outside IP mode the bill type follows the patient's payment type, when
                        ' the list holds it; otherwise the bill type stays as it was.
                        If ddlBill.Items.FindByValue(hfptPymentType.Value) IsNot Nothing Then ddlBill.SelectedValue = hfptPymentType.Value
                    End If
                    ' A scheme patient with no insurance serial number has the deduction
                    ' percentage cleared.
                    If hfinsslno.Value = "" Then hfdeductperc.Value = ""
                Else
                    ' Without a scheme code the bill type follows the same IP and payment-type
                    ' rules. The only difference is that the deduction percentage is left as it
                    ' is.
                    If lblBillMode.InnerText = "IP" Then
                        If hfIpcredittype.Value = "Y" Then
                            ddlBill.SelectedValue = "I"
                        Else
                            _genfun.RunScript(Me, "ShowError('Warning','Inpatient bill type mode is not set in the parameter');", False)
                            Exit Sub
                        End If
                    Else
                        If ddlBill.Items.FindByValue(hfptPymentType.Value) IsNot Nothing Then ddlBill.SelectedValue = hfptPymentType.Value
                    End If

                End If
                ' The bill type list is re-enabled on both server and client, except for the NS,
                ' LR and RD modules and for "disbill" requests.
                If Not (Request("Cmodule") = "NS" Or Request("module") = "NS" Or Request("Cmodule") = "LR" Or Request("module") = "LR" Or Request("from") = "disbill" Or Request("Cmodule") = "RD" Or Request("module") = "RD") Then
                    ddlBill.Enabled = True
                    _genfun.RunScript(Me, "$('#ddlBill').removeAttr('disabled');", True)
                End If
            End If

            ' Once procedures are selected, the hold action is offered in place of the unhold
            ' action.
            btnUnhold.Visible = False
            btnHold.Visible = True
            DisableControlsOnLoad()
        Catch ex As System.Exception
            _genfun.AddToLogFile("Method : " + MethodInfo.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

End Class
