Imports System.Web.Services
Imports System.Web.Script.Services
Imports System.Web.Script.Serialization
Imports System.Globalization
Imports System.Text
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain

Partial Public Class BL_Billing
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Text code passed to every hospital-scoped call in this file: the duplicate lookup's
    ''' "mhCode", GetRefhospitaldoctor and the DoctorBLL doctor list. SaveBill stores the same value
    ''' as MH_CODE.
    ''' </summary>
    Dim mhCode As String
    Dim billDate As DateTime

    ''' <summary>
    ''' When this is "Y", btGenerateVisit keeps the referral doctor and hospital fields as they are
    ''' if the visit has no referral. Otherwise it clears them.
    ''' </summary>
    Protected WithEvents hdnDiagnosticCenter As HtmlInputHidden
    Protected WithEvents txtPatientID As HtmlInputText
    ''' <summary>
    ''' Empty for a new bill. Otherwise it holds the serial of the opened saved bill. SaveBill
    ''' writes it. ValidateBill, cancel and release-lock use it to check the lock. BindPackageDoctor
    ''' uses it to decide whether to add the saved doctor to each list.
    ''' </summary>
    Protected WithEvents hdbmcslno As HtmlInputHidden
    Protected WithEvents hdfrom As HtmlInputHidden
    ''' <summary>
    ''' Serial of the patient's visit. OnPatientNumberEntry sets it when a visit is found.
    ''' btGenerateVisit clears it on codes 2 and 3. SaveBill stores it as VSC_SLNO.
    ''' </summary>
    Protected WithEvents hdvisitslno As HtmlInputHidden
    Protected WithEvents lblBillDate As HtmlGenericControl
    Protected WithEvents rptPackageDoctor As Repeater
    Protected WithEvents divPkDoctor As HtmlGenericControl
    ''' <summary>
    ''' Holds the customer code, or the complimentary type for an M bill. SaveBill stores it as
    ''' CMT_CODE or CU_CODE depending on the bill type. For an R bill it also decides whether a
    ''' visit is required.
    ''' </summary>
    Protected WithEvents hidCustCode As HtmlInputHidden
    Protected WithEvents txtDoctor As HtmlInputText
    ''' <summary>
    ''' The bill's doctor. It drives the doctor-specific visit lookups. A package line with no
    ''' doctor of its own shows this one.
    ''' </summary>
    Protected WithEvents hidDocCode As HtmlInputHidden
    Protected WithEvents txtRefHospital As HtmlInputText
    Protected WithEvents hidRefHospital As HtmlInputHidden
    Protected WithEvents txtRefDoctor As HtmlInputText
    ''' <summary>
    ''' Filled from the visit by btGenerateVisit. ValidateBill requires it, and hidRefHospital, when
    ''' the matching mandatory flag is Y.
    ''' </summary>
    Protected WithEvents hidRefDoctor As HtmlInputHidden


    ''' <summary>
    ''' Finds the patient's OP visit for the bill date and the bill's doctor, stores its serial in
    ''' hdvisitslno, reloads insurance and scheme, and returns a code. The codes are: 0 visit found
    ''' or no check needed; 1 the customer needs a visit but the patient has none that day; 2 no
    ''' visit that day or the day before; 3 visits exist but none for the doctor; 4 a doctor visit
    ''' found only by the "Y" query; 5 a completed, unreopened visit; 7 a visit taken from the
    ''' previous day; 9 no visit when the OP parameter is not Y. btGenerateVisit turns these codes
    ''' into messages.
    ''' </summary>
    Private Function OnPatientNumberEntry(Optional sFrom As String = "") As Integer
        Dim _BillBAl As New BillingBLL
        Dim sgenFun As Cylaza.Mediware.CAS.Core.GenFunction
        Dim value As Integer
        Dim dtRegdoc As DataTable
        Dim Con_date As Date
        sgenFun = New Cylaza.Mediware.CAS.Core.GenFunction
        value = 0
        Dim dateCap As String = ""
        Try
            Dim sPatientNumber As String = txtPatientID.Value

            ' A new bill opened from OP (from=op and no bmcslno) takes its date from the visitdate
            ' in the query string. Any other bill uses the bill date label. The chosen text is
            ' kept in hidVisitDate, which btGenerateVisit parses again for the code-7 prompt.
            If Request("from") = "op" And Request("bmcslno") = "" Then
                dateCap = Request("visitdate")
            Else
                dateCap = lblBillDate.InnerText
            End If
            hidVisitDate.Value = dateCap
            ' The date is parsed day first (dd/MM/yyyy). Every visit lookup below uses Con_date or
            ' the day before it.
            sgenFun.ConvertToDate(dateCap, Con_date, "dd/MM/yyyy")

            ' A complimentary bill (M) clears all insurance and scheme fields. Other bill types
            ' reload them from registration only when sFrom is empty and hdfrom is "op". A blank
            ' scheme unchecks and disables chkScheme. A found scheme checks the box but does not
            ' re-enable it.
            If ddlBill.SelectedValue <> "M" Then
                If sFrom = "" Then
                    If hdfrom.Value = "op" Then
                        dtRegdoc = _BillBAl.GetRPInsslno(Con_date, sPatientNumber, Session("HoCode").ToString, hdvisitslno.Value, "")
                        If dtRegdoc.Rows.Count > 0 Then
                            hidinsslno.Value = dtRegdoc.Rows(0)("INS_SLNO").ToString
                            hfinsslno.Value = dtRegdoc.Rows(0)("INS_SLNO").ToString
                            hfSchemeCode.Value = dtRegdoc.Rows(0)("SC_CODE").ToString
                            txtScheme.Value = dtRegdoc.Rows(0)("SCC_DESC").ToString
                            If txtScheme.Value <> "" Then
                                chkScheme.Checked = True
                            Else
                                chkScheme.Checked = False
                                chkScheme.Disabled = True
                            End If
                        Else
                            hidinsslno.Value = ""
                            hfinsslno.Value = ""
                            hfSchemeCode.Value = ""
                            txtScheme.Value = ""
                            chkScheme.Checked = False
                            chkScheme.Disabled = True
                        End If
                    End If
                End If
            Else
                hidinsslno.Value = ""
                hfinsslno.Value = ""
                hfSchemeCode.Value = ""
                txtScheme.Value = ""
                chkScheme.Checked = False
                chkScheme.Disabled = True
            End If
            ' Visit checks run only when the page was not opened from OP.
            If hdfrom.Value <> "op" Then
                Dim ReqvisitDetailsCustomer As String = "N"

                ' For a credit bill (R) whose customer requires visit details, a patient with no
                ' OP visit on the date is refused with code 1, before any doctor lookup.
                If ddlBill.SelectedValue = "R" And hidCustCode.Value <> "" Then
                    ReqvisitDetailsCustomer = _BillBAl.VisitReqForCustomer(hidCustCode.Value)
                    If ReqvisitDetailsCustomer = "Y" Then
                        Dim PreviousOpvisitCount As Integer = _BillBAl.GetPatientVisitCount(sPatientNumber, Con_date, Session("HoCode"))
                        If PreviousOpvisitCount = 0 Then
                            sgenFun.RunScript(Me, "ShowError('Warning','This Patient does not have OP Visit on " & Con_date.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "');", False)

                            hidVisit.Value = 1
                            value = 1
                            Return value
                        End If
                    End If
                End If

                Dim CntVisitDetails As DataTable
                Dim revisitreq As String

                Dim NxtdayFlag As String = ""
                ' Only the first row of the OP parameters is read. With no row, revisitreq is "N".
                CntVisitDetails = _BillBAl.GetVisitReqFromOpparm()
                If CntVisitDetails.Rows.Count > 0 Then
                    revisitreq = CntVisitDetails.Rows(0)("Opc_Visitbasedonopcredit").ToString      ' get the global parameter value is given or not
                Else
                    revisitreq = "N"
                End If
                CntVisitDetails.Clear()

                ' Doctor-specific checks apply to R bills whose customer needs a visit and to OP
                ' credit bills (O) when the parameter is Y. With no doctor chosen, nothing is
                ' checked and 0 is returned. All other bills go to the single lookup in the Else
                ' branch.
                If (ddlBill.SelectedValue = "R" And ReqvisitDetailsCustomer = "Y") Or (ddlBill.SelectedValue = "O" And revisitreq = "Y") Then
                    If hidDocCode.Value <> "" Then
                        ' First looks for any visit of the patient that day, with a blank doctor
                        ' and "N" as the last argument.
                        CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date, Session("HoCode"), "", "N")

                        ' Only an O bill under the parameter may fall back to the previous day.
                        ' Once NxtdayFlag is "Y", every later query uses Con_date minus one day.
                        If revisitreq = "Y" And ddlBill.SelectedValue = "O" Then
                            If CntVisitDetails.Rows.Count = 0 Then              'If there is no visit at the current date then do the process for the previous date 
                                CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date.AddDays(-1), Session("HoCode"), "", "N")
                                If CntVisitDetails.Rows.Count > 0 Then          'Nxtday Flag Check Current day and Next day 
                                    NxtdayFlag = "Y"
                                End If
                            End If
                        End If

                        ' No visit on either day. If the OP parameter is Y this is code 2 with a
                        ' warning; otherwise it returns 9.
                        If CntVisitDetails.Rows.Count <= 0 Then
                            If revisitreq = "Y" Then
                                sgenFun.RunScript(Me, "ShowError('Warning','No visit for this day');", False)
                                hidVisit.Value = 2
                                value = 2
                                Return value
                            Else
                                value = 9
                                Return value
                            End If
                        Else
                            CntVisitDetails.Rows.Clear()

                            ' Next, the visit for the bill's doctor on the chosen day, again with
                            ' "N".
                            If NxtdayFlag = "Y" Then
                                CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date.AddDays(-1), Session("HoCode"), hidDocCode.Value, "N")
                            Else
                                CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date, Session("HoCode"), hidDocCode.Value, "N")
                            End If

                            ' With no doctor visit under "N", the same query is repeated with "Y".
                            ' A row found there gives code 4, which btGenerateVisit reports as
                            ' already billed for the doctor.
                            If CntVisitDetails.Rows.Count <= 0 Then
                                If NxtdayFlag = "Y" Then
                                    CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date.AddDays(-1), Session("HoCode"), hidDocCode.Value, "Y")
                                Else
                                    CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date, Session("HoCode"), hidDocCode.Value, "Y")
                                End If

                                If CntVisitDetails.Rows.Count <= 0 Then
                                    ' If neither query finds the doctor, code 3 is returned when
                                    ' the parameter is Y. Otherwise the patient's first visit of
                                    ' the day, for any doctor, is taken with code 0, or code 9 if
                                    ' there is none.
                                    If revisitreq = "Y" Then
                                        hidVisit.Value = 3
                                        value = 3
                                        Return value
                                    Else
                                        If NxtdayFlag = "Y" Then
                                            CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date.AddDays(-1), Session("HoCode"), "", "N")
                                        Else
                                            CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date, Session("HoCode"), "", "N")
                                        End If
                                        If CntVisitDetails.Rows.Count > 0 Then
                                            hidVisit.Value = 0
                                            value = 0
                                            hdvisitslno.Value = CntVisitDetails.Rows(0).Item("Vsc_Slno").ToString
                                        Else
                                            hidVisit.Value = 9
                                            value = 9
                                            Return value
                                        End If
                                    End If
                                Else
                                    hidVisit.Value = 4
                                    value = 4
                                    Return value
                                End If
                            Else
                                If CntVisitDetails.Rows.Count > 0 Then
                                    ' The doctor's visit is refused with code 5 when
                                    ' Opc_Visitcompletion is "Y" and Vsc_Reopened is "N". A
                                    ' reopened or incomplete visit is accepted with code 0 and its
                                    ' serial is kept.
                                    If CntVisitDetails.Rows(0).Item("Opc_Visitcompletion").ToString = "Y" And CntVisitDetails.Rows(0)("Vsc_Reopened").ToString = "N" Then
                                        hidVisit.Value = 5
                                        value = 5
                                        Return value
                                    Else
                                        hidVisit.Value = 0
                                        value = 0
                                        hdvisitslno.Value = CntVisitDetails.Rows(0).Item("Vsc_Slno").ToString
                                    End If
                                End If
                                ' A visit taken from the previous day turns 0 into 7 after
                                ' hdvisitslno is set, so btGenerateVisit asks the user to confirm
                                ' that day.
                                If NxtdayFlag = "Y" Then
                                    hidVisit.Value = 7
                                    value = 7
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Bills outside the visit rules only look up the doctor's visit that day.
                    ' Finding none leaves hdvisitslno unchanged and returns 0. A completed,
                    ' unreopened visit still gives 5.
                    CntVisitDetails = _BillBAl.GetPatientVisitDetails(sPatientNumber, Con_date, Session("HoCode"), hidDocCode.Value, "N")
                    If CntVisitDetails.Rows.Count > 0 Then
                        If CntVisitDetails.Rows(0).Item("Opc_Visitcompletion").ToString = "Y" And CntVisitDetails.Rows(0)("Vsc_Reopened").ToString = "N" Then
                            hidVisit.Value = 5
                            value = 5
                            Return value
                        Else
                            hidVisit.Value = 0
                            value = 0
                            hdvisitslno.Value = CntVisitDetails.Rows(0).Item("Vsc_Slno").ToString
                        End If

                    End If
                End If
            End If

            ' Once a visit serial is known, a non-IP bill reloads insurance and scheme for that
            ' visit, with the same clearing rules as above, and again only when sFrom is empty.
            ' Any early Return skips this step.
            If hdvisitslno.Value <> "" And lblBillMode.InnerText <> "IP" Then
                If sFrom = "" Then
                    dtRegdoc = _BillBAl.GetRPInsslno(Con_date, sPatientNumber, Session("HoCode").ToString, hdvisitslno.Value, "")
                    If dtRegdoc.Rows.Count > 0 Then
                        hidinsslno.Value = dtRegdoc.Rows(0)("INS_SLNO").ToString
                        hfinsslno.Value = dtRegdoc.Rows(0)("INS_SLNO").ToString
                        hfSchemeCode.Value = dtRegdoc.Rows(0)("SC_CODE").ToString
                        txtScheme.Value = dtRegdoc.Rows(0)("SCC_DESC").ToString
                        If txtScheme.Value <> "" Then
                            chkScheme.Checked = True
                        Else
                            chkScheme.Checked = False
                            chkScheme.Disabled = True
                        End If
                    Else
                        hidinsslno.Value = ""
                        hfinsslno.Value = ""
                        hfSchemeCode.Value = ""
                        txtScheme.Value = ""
                        chkScheme.Checked = False
                        chkScheme.Disabled = True
                    End If
                End If
            End If

            Return value
        Catch ex As Exception
            ' Any exception is logged and the function returns 0.
            sgenFun.AddToLogFile("Method : " & Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Runs the visit lookup for non-IP bills and turns its code into a warning or a previous-day
    ''' confirmation. It then fills the referral doctor and hospital from the visit and passes every
    ''' line through CheckInsurance. btnHoldDetails_ServerClick also calls it after restoring a held
    ''' bill's doctor.
    ''' </summary>
    Protected Sub btGenerateVisit_ServerClick(sender As Object, e As System.EventArgs) Handles btGenerateVisit.ServerClick
        Try
            Dim dtDocRefDoctor As DataTable

            If lblBillMode.InnerText <> "IP" Then
                Dim retVal As Integer = OnPatientNumberEntry()
                ' Codes 2 and 3 mean there is no usable visit, so any serial left from an earlier
                ' lookup is dropped. The warnings for codes 1 and 2 are already shown by
                ' OnPatientNumberEntry. Codes 0 and 9 show nothing.
                If retVal = 2 Or retVal = 3 Then hdvisitslno.Value = ""

                If retVal = 3 Then
                    _genfun.RunScript(Me, "ShowError('Warning','No visit for the doctor " & System.Web.HttpUtility.JavaScriptStringEncode(txtDoctor.Value) & "');", False)
                ElseIf retVal = 4 Then
                    _genfun.RunScript(Me, "ShowError('Warning','Already billed for the doctor " & System.Web.HttpUtility.JavaScriptStringEncode(txtDoctor.Value) & "');", False)
                ElseIf retVal = 5 Then
                    _genfun.RunScript(Me, "ShowError('Warning','OP final bill prepared/started preparation against doctor " & System.Web.HttpUtility.JavaScriptStringEncode(txtDoctor.Value) & "');", False)
                ElseIf retVal = 7 Then
                    ' For code 7, hidVisitDate holds the bill date text. The prompt names that day
                    ' and the day before, and ShowVisitConfirmation receives the earlier day.
                    Dim dateCap As New DateTime
                    _genfun.ConvertToDate(hidVisitDate.Value, dateCap, "dd/MM/yyyy")
                    _genfun.RunScript(Me, "$('#divConfVisit').text('No open visit found on " & dateCap.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & ", Do you want to continue with the visit on " & dateCap.AddDays(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "');", False)
                    _genfun.RunScript(Me, "ShowVisitConfirmation('" & dateCap.AddDays(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & "');", False)
                End If
            End If


            ' Runs for IP bills too. The referral is looked up by visit serial (which may be
            ' empty), hospital, patient and doctor, and only the first row is used.
            dtDocRefDoctor = New BillingBLL().GetRefhospitaldoctor(hdvisitslno.Value, mhCode, txtPatientID.Value.Trim, hidDocCode.Value)
            If dtDocRefDoctor.Rows.Count > 0 Then
                txtRefDoctor.Value = dtDocRefDoctor.Rows(0).Item("DOC_NAME").ToString
                hidRefDoctor.Value = dtDocRefDoctor.Rows(0).Item("VSC_REFREQDOCODE").ToString
                txtRefHospital.Value = dtDocRefDoctor.Rows(0).Item("RHC_DESC").ToString
                hidRefHospital.Value = dtDocRefDoctor.Rows(0).Item("VSC_REFREQHOCODE").ToString
            Else
                ' With no referral found, a diagnostic center keeps the current referral fields.
                ' Any other page clears all four, and ValidateBill then enforces them when
                ' referral is mandatory.
                If hdnDiagnosticCenter.Value <> "Y" Then
                    txtRefDoctor.Value = ""
                    hidRefDoctor.Value = ""
                    txtRefHospital.Value = ""
                    hidRefHospital.Value = ""
                End If

            End If

            'for refresh scheme flag
            For i As Integer = 0 To RptProcedReq.Items.Count - 1
                CheckInsurance("I", i, "N")
            Next
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Callable from page script and also called directly by btValidate_ServerClick. It returns the
    ''' first duplicate row's repeat duration, test duration, description, bill date and patient,
    ''' plus the row count. No duplicate gives an empty dictionary and an error gives Nothing;
    ''' btValidate treats both as no duplicate.
    ''' </summary>
    <WebMethod()>
    Public Shared Function GetDuplicateProcedure(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim dictParam As New Dictionary(Of String, String)
        Dim sgenFun As New Cylaza.Mediware.CAS.Core.GenFunction
        Dim parsedBillDate As New Date
        Dim cls As New BillingBLL
        Dim dtDuplicate As DataTable

        Try
            ' All four keys must be present. A missing key throws KeyNotFoundException, which is
            ' logged and returns Nothing.
            Dim hidmhcode As String = paramData("mhCode")
            Dim billDate As String = paramData("billDate")
            Dim itcode As String = paramData("itCode")
            Dim patintNo As String = paramData("patintNo")

            sgenFun.ConvertToDate(billDate, parsedBillDate, "dd/MM/yyyy")
            dtDuplicate = cls.GetDuplicateProcedureDetails(parsedBillDate, patintNo, itcode, hidmhcode, "")
            If dtDuplicate.Rows.Count > 0 Then
                dictParam.Add("pdn_repeatduration", dtDuplicate.Rows(0)("pdn_repeatduration").ToString)
                dictParam.Add("pdn_testduration", dtDuplicate.Rows(0)("pdn_duration").ToString)
                dictParam.Add("pdc_desc", dtDuplicate.Rows(0)("pdc_desc").ToString)
                dictParam.Add("bmd_date", dtDuplicate.Rows(0)("bmd_date").ToString)
                dictParam.Add("pt_no", dtDuplicate.Rows(0)("pt_no").ToString)
                ' rowCount is the full number of duplicate rows, although only the first row's
                ' values are copied.
                dictParam.Add("rowCount", dtDuplicate.Rows.Count)
            End If
            Return dictParam
        Catch ex As Exception
            sgenFun.AddToLogFile("Method : " & Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Handles btnPkDoctor. It lists each line that is not removed, with its procedure, package and
    ''' current doctor, so a doctor can be chosen per line in rptPackageDoctor. Doctor names are
    ''' looked up per line. The rows are copied into a string-typed table before binding.
    ''' DoctorSetting then runs on the client, and an empty list hides divPkDoctor instead.
    ''' </summary>
    Private Sub FillPackageGrid() Handles btnPkDoctor.ServerClick
        ' The repeater is emptied before the Try, so a failure while building leaves no stale rows
        ' behind.
        rptPackageDoctor.DataSource = Nothing
        rptPackageDoctor.DataBind()
        Try
            Dim dtPackageDoctor As New DataTable
            Dim clsbill As New BillingBLL
            Dim i, srlno As Integer
            dtPackageDoctor.Columns.Add("Slno")
            dtPackageDoctor.Columns.Add("PD_CODE")
            dtPackageDoctor.Columns.Add("ItemSlno")
            dtPackageDoctor.Columns.Add("Procedure")
            dtPackageDoctor.Columns.Add("PK_CODE")
            dtPackageDoctor.Columns.Add("DO_CODE")
            dtPackageDoctor.Columns.Add("Doctor")
            dtPackageDoctor.Columns.Add("SH_DATE")
            dtPackageDoctor.Columns.Add("OPC_SLNO")

            Dim dttempPackage As New DataTable
            Dim dtdocInfo As DataTable
            srlno = 0
            dttempPackage.Columns.Add("SlNo", GetType(Integer))
            dttempPackage.Columns.Add("pd_code", GetType(String))
            dttempPackage.Columns.Add("ItemSlno", GetType(String))
            dttempPackage.Columns.Add("Procedure", GetType(String))
            dttempPackage.Columns.Add("pk_code", GetType(String))
            dttempPackage.Columns.Add("DO_CODE", GetType(String))
            dttempPackage.Columns.Add("Doctor", GetType(String))
            dttempPackage.Columns.Add("SH_DATE", GetType(String))
            dttempPackage.Columns.Add("OPC_SLNO", GetType(String))

            With RptProcedReq
                Dim pk_code As String
                Dim Doctor_Code, doctor, Procdre_desc As String
                Dim tddesc As System.Web.UI.HtmlControls.HtmlTableCell
                Dim ProcdreCode As String
                Dim itemSlno As String
                For i = 0 To RptProcedReq.Items.Count - 1
                    ' Lines with hidRemovd 1 are skipped, as BillLines does. srlno counts only
                    ' kept lines, so if the second of three lines is removed, the rows are
                    ' numbered 1 and 2.
                    If CType(RptProcedReq.Items(i).FindControl("hidRemovd"), HtmlInputHidden).Value <> 1 Then
                        Doctor_Code = ""
                        doctor = ""
                        ProcdreCode = CType(.Items(i).FindControl("hidProcdreCode"), HtmlInputHidden).Value
                        pk_code = CType(RptProcedReq.Items(i).FindControl("hidPrPkcode"), HtmlInputHidden).Value
                        Doctor_Code = CType(RptProcedReq.Items(i).FindControl("hfProcDoCode"), HtmlInputHidden).Value
                        Dim shdate As String = CType(RptProcedReq.Items(i).FindControl("hidShDate"), HtmlInputHidden).Value
                        itemSlno = CType(RptProcedReq.Items(i).FindControl("hidItemSlno"), HtmlInputHidden).Value
                        If IsDBNull(Doctor_Code) Then Doctor_Code = ""
                        'Conditional Box is Doctorcode
                        If Doctor_Code <> "" Then
                            ' The line's doctor code is turned into Doc_Name through
                            ' GetDoctorListForPackage. An unknown code leaves the name blank.
                            dtdocInfo = clsbill.GetDoctorListForPackage(Doctor_Code, "")

                            If dtdocInfo.Rows.Count > 0 Then
                                doctor = dtdocInfo.Rows(0).Item("Doc_Name")
                            End If

                        End If
                        tddesc = RptProcedReq.Items(i).FindControl("tddesc")
                        Procdre_desc = tddesc.InnerText
                        srlno = srlno + 1

                        ' Eight values fill the first eight columns, with the description trimmed
                        ' on both sides. OPC_SLNO stays unset here and is written as empty text in
                        ' the copy below.
                        dttempPackage.Rows.Add(srlno, ProcdreCode, itemSlno, RTrim(LTrim(Procdre_desc)), pk_code, Doctor_Code, doctor, shdate)

                    End If
                Next
            End With

            dttempPackage.AcceptChanges()
            Dim packagdr As DataRow


            If dttempPackage.Rows.Count > 0 Then
                For i = 0 To dttempPackage.Rows.Count - 1
                    packagdr = dtPackageDoctor.NewRow()
                    packagdr("Slno") = dttempPackage.Rows(i).Item("SlNo").ToString
                    packagdr("PD_CODE") = dttempPackage.Rows(i).Item("pd_code").ToString
                    packagdr("Itemslno") = dttempPackage.Rows(i).Item("Itemslno").ToString
                    packagdr("Procedure") = dttempPackage.Rows(i).Item("Procedure").ToString
                    packagdr("PK_CODE") = dttempPackage.Rows(i).Item("pk_code").ToString
                    packagdr("DO_CODE") = dttempPackage.Rows(i).Item("DO_CODE").ToString
                    packagdr("Doctor") = dttempPackage.Rows(i).Item("doctor").ToString
                    packagdr("SH_DATE") = dttempPackage.Rows(i).Item("SH_DATE").ToString
                    packagdr("OPC_SLNO") = ""

                    dtPackageDoctor.Rows.Add(packagdr)
                Next
                If dtPackageDoctor.Rows.Count > 0 Then
                    rptPackageDoctor.DataSource = dtPackageDoctor
                    rptPackageDoctor.DataBind()
                    _genfun.RunScript(Me, "DoctorSetting();", False)

                End If
            Else
                rptPackageDoctor.DataSource = Nothing
                rptPackageDoctor.DataBind()
                _genfun.RunScript(Me, " $('#divPkDoctor').css('display','none');", False)
            End If

        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub


    ''' <summary>
    ''' Only data rows (Item and AlternatingItem) contain cmbDoctor, so header and footer rows are
    ''' skipped.
    ''' </summary>
    Protected Sub rptPackageDoctor_ItemDataBound(ByVal sender As Object, ByVal e As RepeaterItemEventArgs) Handles rptPackageDoctor.ItemDataBound
        If e.Item.ItemType = ListItemType.Item Or e.Item.ItemType = ListItemType.AlternatingItem Then BindPackageDoctor(e)
    End Sub

    Private Sub BindPackageDoctor(ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs)
        Try
            Dim sLinkDoctors As New CADoctorBLL
            Dim _doctorBLL As New DoctorBLL
            Dim dtDoctor As DataTable
            Dim cmbDoctor As DropDownList
            cmbDoctor = CType(e.Item.FindControl("cmbDoctor"), DropDownList)
            Dim docCode As String = CType(e.Item.FindControl("hfdocode"), HtmlInputHidden).Value
            Dim docName As String = CType(e.Item.FindControl("hfDoctor"), HtmlInputHidden).Value
            ' Module=CA in the query string takes the doctors from CADoctorBLL. Otherwise they
            ' come from DoctorBLL filtered by mhCode.
            If Request("Module") = "CA" Then
                dtDoctor = sLinkDoctors.GetDoctors("")
            Else
                dtDoctor = _doctorBLL.GetDatatable("", mhCode, "", "")
            End If
            ' If the doctor source returns no rows, no data source is set, so the list stays empty
            ' unless the saved doctor is added below.
            If dtDoctor.Rows.Count > 0 Then
                cmbDoctor.DataSource = dtDoctor
                cmbDoctor.DataValueField = "DoCode"
                cmbDoctor.DataTextField = "DocName"
            End If

            ' On a saved bill, a line with its own doctor gets that doctor added to the table, so
            ' the saved choice can be selected. The other columns of the new row are set to empty
            ' text.
            If docCode <> "" And hdbmcslno.Value <> "" Then
                Dim dr As DataRow
                dr = dtDoctor.NewRow()
                dr("DoCode") = docCode
                dr("DocName") = docName
                dr("DocShortName") = ""
                dr("SpCode") = ""
                dr("SP_SHORTNAME") = ""
                dr("DOCSPECIALITY") = ""
                dr("USERNAME") = ""
                dr("USERSHORTNAME") = ""
                dtDoctor.Rows.Add(dr)
                dtDoctor.AcceptChanges()
                cmbDoctor.DataSource = dtDoctor
                cmbDoctor.DataValueField = "DoCode"
                cmbDoctor.DataTextField = "DocName"
            End If

            cmbDoctor.DataBind()
            ' A line without its own doctor shows the bill's doctor. The value is selected only
            ' when the list contains it, because setting SelectedValue to an absent value throws.
            If docCode = "" Then docCode = hidDocCode.Value
            If cmbDoctor.Items.FindByValue(docCode) IsNot Nothing Then cmbDoctor.SelectedValue = docCode
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


End Class
